#!/usr/bin/env python3
"""Stand-in for the message gateways 001 sends to over HTTP: the WhatsApp helper program on
127.0.0.1:8082 (GET /send?mobile=&message= and /send_att?mobile=&message=&attach=, WhatsAppModule
with Setting.WhatsAppUsing3PartyApp "P") and the SMS gateway whose addresses SMSAPI<compid>.TXT
gives (send, change-password and balance URLs, SmsModule.get_SmsApi). Also the mail server that
EmailSharedFunction.Email_Old sends through (SMTP with STARTTLS, since it always sets EnableSsl, and
any login; host and port are the sender account's own, saved in table emailid): an SMTP receiver on
127.0.0.1:<smtp-port>, with a certificate for 127.0.0.1 made by openssl at start (<data>/smtp.pem).
Nothing is delivered: each request or mail is kept, one JSON line each, in <data>/received.jsonl,
where a run can read what arrived. Standard library and the openssl command only.

    python3 gateway_standin.py [--port 8082] [--smtp-port 2525] [--data DIR]
"""
import argparse
import base64
import email
import email.policy
import json
import os
import re
import socketserver
import ssl
import subprocess
import threading
from datetime import datetime
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs, urlsplit

lock = threading.Lock()


class Handler(BaseHTTPRequestHandler):
    data_dir = "."

    def keep(self, body):
        url = urlsplit(self.path)
        query = {k: v[0] for k, v in parse_qs(url.query, keep_blank_values=True).items()}
        row = {"time": datetime.now().isoformat(timespec="seconds"), "method": self.command,
               "path": url.path, "query": query, "body": body}
        keep_row(self.data_dir, row)
        return url.path.lower(), query

    def answer(self, text):
        data = text.encode("utf-8")
        self.send_response(200)
        self.send_header("Content-Type", "text/plain; charset=utf-8")
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def reply_for(self, path, query):
        if path in ("/send", "/send_att"):
            return "Sent to " + query.get("mobile", "")
        if "balance" in path:
            return "0"          # no SMS credits are sold here
        if "changepassword" in path:
            return "Password not changed"   # no gateway account exists here
        if "sentreport" in path:
            return ""
        mobile = query.get("mobile", "")
        return ("Message submitted to " + mobile) if mobile else "Mobile number missing"

    def do_GET(self):
        path, query = self.keep("")
        self.answer(self.reply_for(path, query))

    def do_POST(self):
        length = int(self.headers.get("Content-Length") or 0)
        body = self.rfile.read(length).decode("utf-8", "replace")
        path, query = self.keep(body)
        query.update({k: v[0] for k, v in parse_qs(body).items()})
        self.answer(self.reply_for(path, query))

    def log_message(self, *args):
        pass


def keep_row(data_dir, row):
    with lock, open(os.path.join(data_dir, "received.jsonl"), "a", encoding="utf-8") as f:
        f.write(json.dumps(row, ensure_ascii=False) + "\n")


class SmtpHandler(socketserver.StreamRequestHandler):
    """One SMTP session: EHLO, STARTTLS, AUTH (any login), MAIL, RCPT, DATA, QUIT."""
    data_dir = "."
    context = None

    def say(self, line):
        self.wfile.write((line + "\r\n").encode("ascii"))
        self.wfile.flush()

    def ask(self, prompt):
        self.say("334 " + prompt)
        return self.rfile.readline().strip()

    def keep_mail(self, sender, rcpts, raw, user):
        msg = email.message_from_bytes(raw, policy=email.policy.default)
        texts, files = [], []
        for part in msg.walk():
            if part.is_multipart():
                continue
            name = part.get_filename()
            if name:
                files.append({"name": name, "size": len(part.get_payload(decode=True) or b"")})
            elif part.get_content_maintype() == "text":
                texts.append(part.get_content())
        keep_row(self.data_dir, {"time": datetime.now().isoformat(timespec="seconds"), "method": "SMTP",
                                 "path": "smtp", "login": user, "from": sender, "to": rcpts,
                                 "subject": str(msg.get("Subject", "")), "text": "\n".join(texts),
                                 "attachments": files})

    def handle(self):
        sender, rcpts, user = "", [], ""
        self.say("220 127.0.0.1 SMTP stand-in")
        while True:
            line = self.rfile.readline()
            if not line:
                return
            cmd = line.decode("utf-8", "replace").strip()
            verb = cmd.split(" ")[0].upper()
            if verb in ("EHLO", "HELO"):
                self.wfile.write(b"250-127.0.0.1\r\n250-STARTTLS\r\n250-AUTH LOGIN PLAIN\r\n")
                self.say("250 OK")
            elif verb == "STARTTLS":
                self.say("220 Ready to start TLS")
                self.request = self.context.wrap_socket(self.request, server_side=True)
                self.rfile = self.request.makefile("rb")
                self.wfile = self.request.makefile("wb")
            elif verb == "AUTH":
                words = cmd.split(" ")
                if words[1].upper() == "LOGIN":
                    user = base64.b64decode(self.ask("VXNlcm5hbWU6")).decode("utf-8", "replace")
                    self.ask("UGFzc3dvcmQ6")
                else:
                    plain = words[2] if len(words) > 2 else self.ask("")
                    user = base64.b64decode(plain).split(b"\0")[1].decode("utf-8", "replace")
                self.say("235 Authenticated")
            elif verb == "MAIL":
                sender, rcpts = re.search(r"<(.*?)>", cmd).group(1), []
                self.say("250 OK")
            elif verb == "RCPT":
                rcpts.append(re.search(r"<(.*?)>", cmd).group(1))
                self.say("250 OK")
            elif verb == "DATA":
                self.say("354 End data with <CR><LF>.<CR><LF>")
                lines = []
                while True:
                    l = self.rfile.readline()
                    if not l or l in (b".\r\n", b".\n"):
                        break
                    lines.append(l[1:] if l.startswith(b"..") else l)
                self.keep_mail(sender, rcpts, b"".join(lines), user)
                self.say("250 OK queued")
            elif verb == "QUIT":
                self.say("221 Bye")
                return
            else:               # RSET, NOOP and the rest
                self.say("250 OK")


def start_smtp(port, data_dir):
    pem = os.path.join(data_dir, "smtp.pem")
    subprocess.run(["openssl", "req", "-x509", "-newkey", "rsa:2048", "-nodes", "-days", "2", "-subj", "/CN=127.0.0.1",
                    "-keyout", pem, "-out", pem], check=True, capture_output=True)
    SmtpHandler.data_dir = data_dir
    SmtpHandler.context = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
    SmtpHandler.context.load_cert_chain(pem)
    # Mono's SmtpClient offers TLS 1.0 (ServicePointManager's default protocols): accept it.
    SmtpHandler.context.minimum_version = ssl.TLSVersion.TLSv1
    SmtpHandler.context.set_ciphers("DEFAULT:@SECLEVEL=0")
    socketserver.ThreadingTCPServer.allow_reuse_address = True
    server = socketserver.ThreadingTCPServer(("127.0.0.1", port), SmtpHandler)
    server.daemon_threads = True
    threading.Thread(target=server.serve_forever, daemon=True).start()


def main():
    p = argparse.ArgumentParser()
    p.add_argument("--port", type=int, default=8082)
    p.add_argument("--smtp-port", type=int, default=2525)
    p.add_argument("--data", default=os.path.join(os.path.dirname(os.path.abspath(__file__)), "data"))
    a = p.parse_args()
    os.makedirs(a.data, exist_ok=True)
    Handler.data_dir = a.data
    start_smtp(a.smtp_port, a.data)
    server = ThreadingHTTPServer(("127.0.0.1", a.port), Handler)
    print("listening on http://127.0.0.1:%d/" % server.server_address[1], flush=True)
    server.serve_forever()


if __name__ == "__main__":
    main()
