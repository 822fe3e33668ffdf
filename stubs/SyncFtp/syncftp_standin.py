#!/usr/bin/env python3
"""Stands in for the branch-sync file server of 001's Connect & Sync (MainForm.*ConnectSync*.vb): the FTP server that a branch's
Connect_Sync_Export uploads its day file to (FtpWebRequest, UploadFile, EnableSsl) and the web site over the same folder that the
head office's Connect_Sync_Import_Mapping_Ledger downloads it from (My.Computer.Network.DownloadFile).

One folder (--root) holds the files, one subfolder per company's sync folder (compfoldersync), which the hosting
provider makes: the program makes none. FTP is explicit FTPS and serves only what .NET's FtpWebRequest
sends (AUTH TLS, PBSZ, PROT, USER, PASS, OPTS, PWD, CWD, TYPE, PASV/EPSV, STOR, RETR, SIZE, QUIT): no login before
AUTH TLS, and the data connections in TLS too, with the certificate and key (PEM) given. HTTP serves GET of a file
under the folder. Both on 127.0.0.1.

usage: python3 syncftp_standin.py --root DIR --cert CERT.pem --key KEY.pem [--user NAME --password WORD] [--log]
The first line printed is "listening on ftp://127.0.0.1:<port>/ http://127.0.0.1:<port>/".
"""
import argparse
import os
import socket
import socketserver
import ssl
import sys
import threading
from http.server import SimpleHTTPRequestHandler, ThreadingHTTPServer

ARGS = None
TLS = None


def log(*parts):
    if ARGS.log:
        print(*parts, file=sys.stderr, flush=True)


class FtpSession(socketserver.StreamRequestHandler):
    def reply(self, text):
        log("<", text)
        self.wfile.write((text + "\r\n").encode("utf-8"))

    def resolve(self, name):
        """A path under the root, from the session's folder; None if it leaves the root."""
        path = name if name.startswith("/") else self.cwd.rstrip("/") + "/" + name
        full = os.path.realpath(os.path.join(ARGS.root, path.lstrip("/")))
        root = os.path.realpath(ARGS.root)
        return full if full == root or full.startswith(root + os.sep) else None

    def data_socket(self):
        if self.passive is None:
            self.reply("425 Use PASV first")
            return None
        self.passive.settimeout(30)
        conn, _ = self.passive.accept()
        self.passive.close()
        self.passive = None
        return TLS.wrap_socket(conn, server_side=True) if self.private else conn

    def handle(self):
        self.cwd, self.user, self.logged, self.passive, self.private = "/", None, False, None, False
        self.reply("220 sync file server")
        while True:
            line = self.rfile.readline()
            if not line:
                break
            line = line.decode("utf-8", "replace").rstrip("\r\n")
            cmd, _, arg = line.partition(" ")
            cmd = cmd.upper()
            log(">", "PASS ****" if cmd == "PASS" else line)
            if cmd == "AUTH" and arg.upper() == "TLS":
                self.reply("234 Proceed with TLS")
                self.request = TLS.wrap_socket(self.request, server_side=True)
                self.rfile, self.wfile = self.request.makefile("rb"), self.request.makefile("wb", buffering=0)
            elif cmd != "QUIT" and not isinstance(self.request, ssl.SSLSocket):
                self.reply("530 Use AUTH TLS first")
            elif cmd == "PBSZ":
                self.reply("200 PBSZ=0")
            elif cmd == "PROT":
                self.private = arg.upper() == "P"
                self.reply("200 Protection set")
            elif cmd == "USER":
                self.user = arg
                self.reply("331 Password required")
            elif cmd == "PASS":
                self.logged = ARGS.user is None or (self.user == ARGS.user and arg == ARGS.password)
                self.reply("230 Logged in" if self.logged else "530 Login incorrect")
            elif cmd == "QUIT":
                self.reply("221 Bye")
                break
            elif not self.logged:
                self.reply("530 Not logged in")
            elif cmd == "OPTS":
                self.reply("200 OK" if arg.upper().startswith("UTF8") else "501 Option not understood")
            elif cmd == "PWD":
                self.reply('257 "%s" is the current folder' % self.cwd)
            elif cmd == "CWD":
                full = self.resolve(arg)
                if full and os.path.isdir(full):
                    self.cwd = "/" + os.path.relpath(full, os.path.realpath(ARGS.root)).replace(os.sep, "/").lstrip(".")
                    self.reply("250 Folder changed")
                else:
                    self.reply("550 No such folder")
            elif cmd == "TYPE":
                self.reply("200 Type set")
            elif cmd in ("PASV", "EPSV"):
                if self.passive:
                    self.passive.close()
                self.passive = socket.socket(socket.AF_INET, socket.SOCK_STREAM)
                self.passive.bind(("127.0.0.1", 0))
                self.passive.listen(1)
                port = self.passive.getsockname()[1]
                if cmd == "EPSV":
                    self.reply("229 Entering Extended Passive Mode (|||%d|)" % port)
                else:
                    self.reply("227 Entering Passive Mode (127,0,0,1,%d,%d)" % (port // 256, port % 256))
            elif cmd == "SIZE":
                full = self.resolve(arg)
                self.reply("213 %d" % os.path.getsize(full) if full and os.path.isfile(full) else "550 No such file")
            elif cmd == "STOR":
                full = self.resolve(arg)
                if not full or not os.path.isdir(os.path.dirname(full)):
                    self.reply("553 No such folder")
                    continue
                self.reply("150 Ready to receive")
                conn = self.data_socket()
                if conn is None:
                    continue
                with conn, open(full, "wb") as out:
                    while True:
                        chunk = conn.recv(65536)
                        if not chunk:
                            break
                        out.write(chunk)
                self.reply("226 Transfer complete")
            elif cmd == "RETR":
                full = self.resolve(arg)
                if not full or not os.path.isfile(full):
                    self.reply("550 No such file")
                    continue
                self.reply("150 Sending")
                conn = self.data_socket()
                if conn is None:
                    continue
                with conn, open(full, "rb") as src:
                    conn.sendall(src.read())
                self.reply("226 Transfer complete")
            else:
                self.reply("502 Command not implemented")
        if self.passive:
            self.passive.close()


class Site(SimpleHTTPRequestHandler):
    def __init__(self, *a, **k):
        super().__init__(*a, directory=ARGS.root, **k)

    def log_message(self, fmt, *a):
        log("http", fmt % a)


def main():
    global ARGS, TLS
    p = argparse.ArgumentParser()
    p.add_argument("--root", required=True)
    p.add_argument("--cert", required=True)
    p.add_argument("--key", required=True)
    p.add_argument("--user")
    p.add_argument("--password")
    p.add_argument("--log", action="store_true")
    ARGS = p.parse_args()
    os.makedirs(ARGS.root, exist_ok=True)
    TLS = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
    TLS.load_cert_chain(ARGS.cert, ARGS.key)
    socketserver.ThreadingTCPServer.allow_reuse_address = True
    ftp = socketserver.ThreadingTCPServer(("127.0.0.1", 0), FtpSession)
    ftp.daemon_threads = True
    web = ThreadingHTTPServer(("127.0.0.1", 0), Site)
    for server in (ftp, web):
        threading.Thread(target=server.serve_forever, daemon=True).start()
    print("listening on ftp://127.0.0.1:%d/ http://127.0.0.1:%d/" % (ftp.server_address[1], web.server_address[1]), flush=True)
    threading.Event().wait()


if __name__ == "__main__":
    main()
