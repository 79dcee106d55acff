#!/usr/bin/env python3
# STAND-IN for the mail server (SMTP) that Lannelor sends through (SR_eMail: eMail_Envio, the pay
# slip by e-mail).  A small SMTP receiver, Python 3 standard library only.  It listens on
# 127.0.0.1 (port 2575 by default, the port of SR_eMail.Page_Load) and stores every message it
# receives, exactly as received, as <folder>/<date-time>_<n>.eml; the attachments of that message
# are also written to <folder>/<date-time>_<n>.eml.d/<attachment name>.  Each message adds one line
# (file, sender, recipients, subject) to <folder>/mensagens.log.  It offers STARTTLS when given a
# certificate and key, and takes any AUTH PLAIN/LOGIN (nothing is checked: it is a local stand-in).
# Usage: smtp_receiver.py [--host 127.0.0.1] [--port 2575] [--dir eMail_Recebidos] [--cert C --key K]
import argparse
import base64
import datetime
import email
import email.policy
import os
import socketserver
import ssl
import threading
import warnings

warnings.filterwarnings("ignore", category=DeprecationWarning)

_lock = threading.Lock()
_count = [0]


def save_message(folder, sender, recipients, data):
    with _lock:
        _count[0] += 1
        name = "%s_%04d.eml" % (datetime.datetime.now().strftime("%Y%m%d-%H%M%S"), _count[0])
    path = os.path.join(folder, name)
    with open(path, "wb") as f:
        f.write(data)
    msg = email.message_from_bytes(data, policy=email.policy.default)
    for n, part in enumerate(msg.iter_attachments(), 1):
        fname = (part.get_filename() or "anexo%d" % n).replace("\\", "/").split("/")[-1]
        os.makedirs(path + ".d", exist_ok=True)
        with open(os.path.join(path + ".d", fname), "wb") as f:
            f.write(part.get_payload(decode=True) or b"")
    with _lock, open(os.path.join(folder, "mensagens.log"), "a", encoding="utf-8") as f:
        f.write("%s\t%s\t%s\t%s\n" % (name, sender, ",".join(recipients), msg.get("Subject", "")))


class Handler(socketserver.StreamRequestHandler):
    def reply(self, text):
        self.wfile.write((text + "\r\n").encode("ascii"))
        self.wfile.flush()

    def handle(self):
        srv = self.server
        tls = False
        sender, recipients = None, []
        self.reply("220 lannelor-smtp ESMTP ready")
        while True:
            line = self.rfile.readline(65536)
            if not line:
                return
            cmd = line.decode("latin-1").rstrip("\r\n")
            verb = cmd[:4].upper()
            if verb in ("EHLO", "HELO"):
                sender, recipients = None, []
                if verb == "HELO":
                    self.reply("250 lannelor-smtp")
                    continue
                lines = ["lannelor-smtp", "8BITMIME", "SMTPUTF8", "AUTH PLAIN LOGIN"]
                if srv.tls_context and not tls:
                    lines.append("STARTTLS")
                for item in lines[:-1]:
                    self.reply("250-" + item)
                self.reply("250 " + lines[-1])
            elif cmd.upper() == "STARTTLS" and srv.tls_context and not tls:
                self.reply("220 go ahead")
                self.request = srv.tls_context.wrap_socket(self.request, server_side=True)
                self.rfile = self.request.makefile("rb")
                self.wfile = self.request.makefile("wb")
                tls = True
                sender, recipients = None, []
            elif verb == "AUTH":
                parts = cmd.split()
                if len(parts) >= 2 and parts[1].upper() == "LOGIN":
                    if len(parts) == 2:
                        self.reply("334 " + base64.b64encode(b"Username:").decode())
                        self.rfile.readline()
                    self.reply("334 " + base64.b64encode(b"Password:").decode())
                    self.rfile.readline()
                elif len(parts) == 2:
                    self.reply("334 ")
                    self.rfile.readline()
                self.reply("235 authenticated")
            elif cmd.upper().startswith("MAIL FROM:"):
                sender, recipients = cmd[10:].strip().split(" ")[0].strip("<>"), []
                self.reply("250 ok")
            elif cmd.upper().startswith("RCPT TO:"):
                recipients.append(cmd[8:].strip().split(" ")[0].strip("<>"))
                self.reply("250 ok")
            elif verb == "DATA":
                if sender is None or not recipients:
                    self.reply("503 need MAIL and RCPT first")
                    continue
                self.reply("354 end with <CRLF>.<CRLF>")
                chunks = []
                while True:
                    l = self.rfile.readline(1 << 20)
                    if not l or l in (b".\r\n", b".\n"):
                        break
                    chunks.append(l[1:] if l.startswith(b"..") else l)
                save_message(srv.folder, sender, recipients, b"".join(chunks))
                sender, recipients = None, []
                self.reply("250 ok: message stored")
            elif verb == "RSET":
                sender, recipients = None, []
                self.reply("250 ok")
            elif verb == "NOOP":
                self.reply("250 ok")
            elif verb == "QUIT":
                self.reply("221 bye")
                return
            else:
                self.reply("502 command not implemented")


class Server(socketserver.ThreadingTCPServer):
    allow_reuse_address = True
    daemon_threads = True


def main():
    ap = argparse.ArgumentParser(description="SMTP receiver that stores each message as .eml")
    ap.add_argument("--host", default="127.0.0.1")
    ap.add_argument("--port", type=int, default=2575)
    ap.add_argument("--dir", default="eMail_Recebidos")
    ap.add_argument("--cert")
    ap.add_argument("--key")
    a = ap.parse_args()
    os.makedirs(a.dir, exist_ok=True)
    srv = Server((a.host, a.port), Handler)
    srv.folder = os.path.abspath(a.dir)
    srv.tls_context = None
    if a.cert and a.key:
        srv.tls_context = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
        # Mono's SmtpClient asks for TLS 1.0 (SslProtocols.Default), which OpenSSL 3 refuses unless
        # the security level is lowered.
        srv.tls_context.minimum_version = ssl.TLSVersion.TLSv1
        srv.tls_context.set_ciphers("DEFAULT:@SECLEVEL=0")
        srv.tls_context.load_cert_chain(a.cert, a.key)
    print("smtp receiver on %s:%d, storing in %s" % (a.host, a.port, srv.folder), flush=True)
    srv.serve_forever()


if __name__ == "__main__":
    main()
