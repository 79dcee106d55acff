#!/bin/bash
# Starts the program on a virtual display from the current (working) folder, with its stand-ins:
# the PDF printer (PDFs in ./PDF), the outside programs laid out where the code starts them, and
# the SMTP receiver (messages in ./eMail_Recebidos) and the CEP service (its log in ./CEP).
# Build first: dotnet build src/Lannelor.vbproj
root=$(cd "$(dirname "$0")/.." && pwd)
bash "$root/scripts/printer.sh" "$PWD/PDF"
bash "$root/scripts/layout.sh" "$PWD"
bash "$root/stubs/smtp/start.sh" "$PWD/eMail_Recebidos"
bash "$root/stubs/cep/start.sh" "$PWD/CEP"
BROWSER="$root/stubs/opener/navegador" exec xvfb-run -a mono "$root/src/bin/Debug/net48/Lannelor.exe"
