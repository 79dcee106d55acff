#!/usr/bin/env python3
# STAND-IN for the ViaCEP web service (https://viacep.com.br/), which Lannelor's CEP look-up
# (SubRot.CEP_Consulta: the address screen FrmEnderecoCEP and the main menu's CEP button) calls
# at the base address of the setting CEP_Servidor of src/app.config.  Python 3 standard library
# only.  It listens on 127.0.0.1 (port 8090 by default) and answers as the service does:
#   GET /ws/<cep>/json/  with 8 digits: 200 and the address of that CEP in ViaCEP's JSON (keys cep,
#                        logradouro, complemento, unidade, bairro, localidade, uf, estado, regiao,
#                        ibge, gia, ddd, siafi; two-space indent, UTF-8), read from the data file;
#                        a CEP not in the file: 200 and {"erro": "true"};
#   a <cep> that is not 8 digits: 400 (Bad Request); any other path: 404.
# The data file (ceps.json beside this script by default) is a JSON object: CEP (8 digits) ->
# the service's answer for it; add the CEPs a job needs there.  Each request adds a line to stdout.
# Usage: cep_server.py [--host 127.0.0.1] [--port 8090] [--data ceps.json]
import argparse
import http.server
import json
import os
import re


def main():
    ap = argparse.ArgumentParser()
    ap.add_argument("--host", default="127.0.0.1")
    ap.add_argument("--port", type=int, default=8090)
    ap.add_argument("--data", default=os.path.join(os.path.dirname(os.path.abspath(__file__)), "ceps.json"))
    args = ap.parse_args()

    class Handler(http.server.BaseHTTPRequestHandler):
        def do_GET(self):
            with open(args.data, encoding="utf-8") as f:
                ceps = json.load(f)
            m = re.fullmatch(r"/ws/([^/]*)/json/?", self.path.split("?")[0])
            if not m:
                return self.answer(404, "text/html; charset=utf-8", b"<h1>404 Not Found</h1>")
            if not re.fullmatch(r"\d{8}", m.group(1)):
                return self.answer(400, "text/html; charset=utf-8", b"<h1>400 Bad Request</h1>")
            body = ceps.get(m.group(1), {"erro": "true"})
            self.answer(200, "application/json; charset=utf-8",
                        json.dumps(body, indent=2, ensure_ascii=False).encode("utf-8"))

        def answer(self, status, kind, body):
            self.send_response(status)
            self.send_header("Content-Type", kind)
            self.send_header("Content-Length", str(len(body)))
            self.end_headers()
            self.wfile.write(body)

        def log_message(self, fmt, *a):
            print("%s %s" % (self.log_date_time_string(), fmt % a), flush=True)

    http.server.ThreadingHTTPServer((args.host, args.port), Handler).serve_forever()


if __name__ == "__main__":
    main()
