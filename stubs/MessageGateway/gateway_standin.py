#!/usr/bin/env python3
"""Stand-in for the message gateways 001 sends to over HTTP: the WhatsApp helper program on
127.0.0.1:8082 (GET /send?mobile=&message= and /send_att?mobile=&message=&attach=, WhatsAppModule
with Setting.WhatsAppUsing3PartyApp "P") and the SMS gateway whose addresses SMSAPI<compid>.TXT
gives (send, change-password and balance URLs, SmsModule.get_SmsApi). Nothing is delivered: each
request is kept, one JSON line per request, in <data>/received.jsonl, where a run can read what
arrived. Standard library only.

    python3 gateway_standin.py [--port 8082] [--data DIR]
"""
import argparse
import json
import os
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
        with lock, open(os.path.join(self.data_dir, "received.jsonl"), "a", encoding="utf-8") as f:
            f.write(json.dumps(row, ensure_ascii=False) + "\n")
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


def main():
    p = argparse.ArgumentParser()
    p.add_argument("--port", type=int, default=8082)
    p.add_argument("--data", default=os.path.join(os.path.dirname(os.path.abspath(__file__)), "data"))
    a = p.parse_args()
    os.makedirs(a.data, exist_ok=True)
    Handler.data_dir = a.data
    server = ThreadingHTTPServer(("127.0.0.1", a.port), Handler)
    print("listening on http://127.0.0.1:%d/" % server.server_address[1], flush=True)
    server.serve_forever()


if __name__ == "__main__":
    main()
