#!/usr/bin/env python3
# SSO-token stand-in (stubs/SsoToken): replaces the portal's approval SSO token service that
# Czz_Biz_Get_Token (Milaria.Business.CommonCom) asks with GET /ngw/approval/sso/token?id=<user id> (its address is the
# RemoteHost setting SsoTokenUrl). Each call issues a fresh random token for the user id:
#   {"result":true,"data":{"token":"<token>"}}                      (id given)
#   {"result":false,"code":"400","message":"id is required"}        (no id)
# Tokens issued are kept in memory; GET /ngw/approval/sso/check?token=<t> answers the id it was issued to.
import json
import secrets
import sys
import threading
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs, urlparse

TOKENS = {}
LOCK = threading.Lock()


class Handler(BaseHTTPRequestHandler):
    def do_GET(self):
        url = urlparse(self.path)
        query = parse_qs(url.query)
        if url.path == "/ngw/approval/sso/token":
            user = (query.get("id") or [""])[0].strip()
            if not user:
                return self.reply({"result": False, "code": "400", "message": "id is required"})
            token = secrets.token_hex(16)
            with LOCK:
                TOKENS[token] = user
            return self.reply({"result": True, "data": {"token": token}})
        if url.path == "/ngw/approval/sso/check":
            with LOCK:
                user = TOKENS.get((query.get("token") or [""])[0])
            if user is None:
                return self.reply({"result": False, "code": "404", "message": "unknown token"})
            return self.reply({"result": True, "data": {"id": user}})
        self.send_error(404)

    def reply(self, body):
        data = json.dumps(body, separators=(",", ":")).encode("utf-8")
        self.send_response(200)
        self.send_header("Content-Type", "application/json; charset=utf-8")
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def log_message(self, fmt, *args):
        sys.stderr.write("ssotoken: " + (fmt % args) + "\n")


if __name__ == "__main__":
    port = int(sys.argv[1]) if len(sys.argv) > 1 else 8093
    ThreadingHTTPServer(("127.0.0.1", port), Handler).serve_forever()
