# Stand-in for the company's FTP host, a Windows server whose file names ignore case.
# Serves one folder with pyftpdlib (Debian's python3-pyftpdlib); a name is matched to an
# existing file regardless of case, as on the Windows host.
# Usage: /usr/bin/python3 stubs/ftphost.py FOLDER PORT USER PASSWORD
import os
import sys
from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.filesystems import AbstractedFS
from pyftpdlib.handlers import FTPHandler
from pyftpdlib.servers import FTPServer


class CaseInsensitiveFS(AbstractedFS):
    def ftp2fs(self, ftppath):
        path = super().ftp2fs(ftppath)
        folder, name = os.path.split(path)
        if name and not os.path.exists(path) and os.path.isdir(folder):
            for entry in os.listdir(folder):
                if entry.lower() == name.lower():
                    return os.path.join(folder, entry)
        return path


folder, port, user, password = sys.argv[1:5]
os.makedirs(folder, exist_ok=True)
authorizer = DummyAuthorizer()
authorizer.add_user(user, password, folder, perm="elradfmw")
FTPHandler.authorizer = authorizer
FTPHandler.abstracted_fs = CaseInsensitiveFS
FTPHandler.passive_ports = range(60000, 60100)
FTPServer(("127.0.0.1", int(port)), FTPHandler).serve_forever()
