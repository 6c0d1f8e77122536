#!/usr/bin/env python3
# Local SMTP sink for the mail jobs: listens on 127.0.0.1 (port = 1st argument, default 2525)
# and writes each message it receives to a .eml file in the folder given as 2nd argument.
import os, socketserver, sys, time

class Handler(socketserver.StreamRequestHandler):
    def reply(self, line):
        self.wfile.write((line + "\r\n").encode())

    def handle(self):
        self.reply("220 localhost sink")
        while line := self.rfile.readline():
            cmd = line.decode("latin-1").strip().upper()
            if cmd.startswith("EHLO"):
                self.reply("250 localhost")
            elif cmd == "DATA":
                self.reply("354 end with .")
                data = b""
                while (part := self.rfile.readline()) not in (b".\r\n", b""):
                    data += part
                name = os.path.join(FOLDER, "%d_%d.eml" % (time.time_ns(), os.getpid()))
                with open(name, "wb") as f:
                    f.write(data)
                self.reply("250 queued")
            elif cmd == "QUIT":
                return self.reply("221 bye")
            else:
                self.reply("250 ok")

PORT = int(sys.argv[1]) if len(sys.argv) > 1 else 2525
FOLDER = sys.argv[2] if len(sys.argv) > 2 else "mail"
os.makedirs(FOLDER, exist_ok=True)
socketserver.ThreadingTCPServer.allow_reuse_address = True
socketserver.ThreadingTCPServer(("127.0.0.1", PORT), Handler).serve_forever()
