#!/bin/bash
# Lays the stand-ins of stubs/ out in a working folder ($1, default the current folder) where the
# program starts them under Mono (Mono 6.8, tested):
# - Shell("C:\...\winrar args"): Mono first looks for an executable of the literal name
#   C:\...\winrar in the working folder, then starts the same path with / for \ (./C:/.../winrar).
#   So each gets both: the stand-in at the / path and a link of the literal name to it.  A name
#   without a path (Notepad) is taken from the working folder, then from PATH.
# - Process.Start("c:\lannelor\instalacao\TeamViewerQS.exe") (shell execute) drops the drive
#   letter and starts /lannelor/instalacao/TeamViewerQS.exe from the root of the file system.
#   Those are laid out there when / is writable (run as root); the literal name the program's
#   FileExists checks links to it, so the check fails when the start would.
# - The program's own checks (File.Exists) see the literal Windows name.
set -e
stubs=$(cd "$(dirname "$0")/../stubs" && pwd)
work=${1:-$PWD}
mkdir -p "$work"; cd "$work"

put() {     # put STAND-IN PATH: an executable copy at PATH
  mkdir -p "$(dirname "$2")"; cp -f "$stubs/$1" "$2"; chmod 755 "$2"
}
shelled() { # shelled STAND-IN WINDOWS-NAME: for Shell, at the / path plus the literal name
  put "$1" "${2//\\//}"; ln -sfn "${2//\\//}" "$2"
}
shelled winrar/winrar   'C:\Lannelor\Programa\Lannelor\bin\winrar'
shelled pmcmd/pmcmd.exe 'C:\Lannelor\Programa\Lannelor\bin\pmcmd.exe'
shelled aws/aws         'C:\Arquivos de Programas\Amazon\AWSCLI\aws'
ln -sfn 'C:/Arquivos de Programas/Amazon/AWSCLI/aws' 'C:\Arquivos de Programas\Amazon\AWSCLI\aws.exe'
put notepad/Notepad     'Notepad'
if [ -w / ]; then
  put instalador/instalador '/lannelor/instalacao/TeamViewerQS.exe'
  put instalador/instalador '/Lannelor/Instalacao/awscli64.msi'
  put instalador/instalador '/Lannelor/Instalacao/awscli32.msi'
else
  echo "layout: / is not writable: TeamViewerQS.exe and the awscli installers not laid out (run as root)" >&2
fi
ln -sfn '/lannelor/instalacao/TeamViewerQS.exe' 'c:\lannelor\instalacao\TeamViewerQS.exe'
echo "stand-ins laid out in $work"
