#!/bin/sh
# Stand-in for the central FTP server: Debian's pyftpdlib on 127.0.0.1:2121, one user who may write.
# Usage: sh stubs/ftpserver.sh <folder that receives the files> <user> <password>
exec /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 2121 -w -d "$1" -u "$2" -P "$3"
