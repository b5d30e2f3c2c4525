# FTP server for runs and tests (stubs/Ftp): Debian's pyftpdlib on 127.0.0.1, standing in for the
# company FTP server that FTPSimpleTransfer (Milaria.Common.FTPTransfer) reaches through AuthClient.UserInfo NO_FTPIP/NO_FTPPORT/
# NO_FTPID/NO_FTPPWD. Like that server it takes "\" as a folder separator and speaks the client's charset
# (ks_c_5601-1987, i.e. cp949) on the control connection and in listings.
#   server.py HOST PORT USER PASSWORD ROOT PASV_FIRST-PASV_LAST
import os
import sys

from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.filesystems import AbstractedFS
from pyftpdlib.handlers import FTPHandler
from pyftpdlib.servers import FTPServer

CHARSET = 'cp949'


class WinPathFS(AbstractedFS):
    def ftpnorm(self, ftppath):
        return AbstractedFS.ftpnorm(self, ftppath.replace('\\', '/'))

    def format_list(self, *args, **kwargs):
        for line in AbstractedFS.format_list(self, *args, **kwargs):
            yield line.decode('utf8').encode(CHARSET, 'replace')


class Handler(FTPHandler):
    abstracted_fs = WinPathFS
    auth_failed_timeout = 0  # a wrong password is answered at once, within the client's 1 s timeout

    def decode(self, data):
        return data.decode(CHARSET, self.unicode_errors)

    def push(self, s):
        super(FTPHandler, self).push(s.encode(CHARSET, 'replace'))

    def push_dtp_data(self, data, isproducer=False, file=None, cmd=None):
        if cmd == 'NLST':
            data = data.decode('utf8').encode(CHARSET, 'replace')
        FTPHandler.push_dtp_data(self, data, isproducer, file, cmd)


def main(host, port, user, password, root, pasv):
    os.makedirs(root, exist_ok=True)
    authorizer = DummyAuthorizer()
    authorizer.add_user(user, password, root, perm='elradfmwMT')
    Handler.authorizer = authorizer
    first, last = pasv.split('-')
    Handler.passive_ports = range(int(first), int(last) + 1)
    server = FTPServer((host, int(port)), Handler)
    server.serve_forever()


if __name__ == '__main__':
    main(*sys.argv[1:7])
