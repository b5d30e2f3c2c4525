#!/usr/bin/env python3
"""SMTP stand-in (stubs/SmtpSink): replaces the mail server the error-report mail (Milaria.Common.Message frmErrorMsg) is sent to.
Listens on 127.0.0.1:25 (SMTP_SINK_PORT) and writes each received mail, as sent, to a file <n>.eml in the
folder SMTP_SINK_DIR (default: mail/ beside this script). Plain SMTP only: no AUTH, no STARTTLS."""
import os
import socketserver
import threading

HERE = os.path.dirname(os.path.abspath(__file__))
PORT = int(os.environ.get("SMTP_SINK_PORT", "25"))
OUT = os.environ.get("SMTP_SINK_DIR", os.path.join(HERE, "mail"))
lock = threading.Lock()


def store(data):
    with lock:
        os.makedirs(OUT, exist_ok=True)
        n = len([f for f in os.listdir(OUT) if f.endswith(".eml")]) + 1
        path = os.path.join(OUT, "%d.eml" % n)
        with open(path + ".part", "wb") as f:
            f.write(data)
        os.replace(path + ".part", path)


class Session(socketserver.StreamRequestHandler):
    def reply(self, line):
        self.wfile.write((line + "\r\n").encode("ascii"))

    def handle(self):
        try:
            self.session()
        except (ConnectionResetError, BrokenPipeError):
            pass  # a client that hung up, e.g. run.sh's readiness check

    def session(self):
        self.reply("220 127.0.0.1 SmtpSink ready")
        sender, rcpts = None, []
        while True:
            line = self.rfile.readline()
            if not line:
                return
            cmd = line.decode("latin-1").strip()
            verb = cmd[:4].upper()
            if verb == "EHLO":
                self.reply("250-127.0.0.1")
                self.reply("250 8BITMIME")
            elif verb == "HELO":
                self.reply("250 127.0.0.1")
            elif verb == "MAIL":
                sender, rcpts = cmd[10:].strip(), []
                self.reply("250 OK")
            elif verb == "RCPT":
                if sender is None:
                    self.reply("503 MAIL first")
                    continue
                rcpts.append(cmd[8:].strip())
                self.reply("250 OK")
            elif verb == "DATA":
                if not rcpts:
                    self.reply("503 RCPT first")
                    continue
                self.reply("354 End data with <CR><LF>.<CR><LF>")
                body = []
                while True:
                    l = self.rfile.readline()
                    if not l or l in (b".\r\n", b".\n"):
                        break
                    body.append(l[1:] if l.startswith(b"..") else l)
                store(b"".join(body))
                sender, rcpts = None, []
                self.reply("250 OK stored")
            elif verb == "RSET":
                sender, rcpts = None, []
                self.reply("250 OK")
            elif verb == "NOOP":
                self.reply("250 OK")
            elif verb == "QUIT":
                self.reply("221 Bye")
                return
            else:
                self.reply("502 Command not implemented")


class Server(socketserver.ThreadingTCPServer):
    allow_reuse_address = True
    daemon_threads = True


if __name__ == "__main__":
    with Server(("127.0.0.1", PORT), Session) as srv:
        print("SmtpSink: 127.0.0.1:%d, mail to %s" % (PORT, OUT), flush=True)
        srv.serve_forever()
