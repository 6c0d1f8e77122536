#!/usr/bin/env python3
"""Local SMTP sink the mail accounts point at (FrmAccount, the e-mail jobs): it accepts every
message and writes it to <folder>/<n>.eml, n counting the messages already there (one at a time,
so messages delivered together each get a name of their own); nothing leaves the machine.
Usage: python3 scripts/smtpsink.py [host] [port] [folder]   (default 127.0.0.1 25 ./mail)"""
import os, socketserver, sys, threading

HOST, PORT, FOLDER = (sys.argv[1:] + ["127.0.0.1", "25", "mail"][len(sys.argv) - 1:])[:3]
WRITING = threading.Lock()


class Sink(socketserver.StreamRequestHandler):
    def say(self, text):
        self.wfile.write((text + "\r\n").encode())

    def handle(self):
        self.say("220 sink ready")
        for line in self.rfile:
            cmd = line.decode(errors="replace").strip().upper()
            if cmd.startswith("EHLO"):
                self.say("250-sink\r\n250 8BITMIME")
            elif cmd == "DATA":
                self.say("354 end with .")
                data = b""
                for part in self.rfile:
                    if part == b".\r\n":
                        break
                    data += part
                with WRITING:
                    os.makedirs(FOLDER, exist_ok=True)
                    with open(os.path.join(FOLDER, "%d.eml" % len(os.listdir(FOLDER))), "wb") as f:
                        f.write(data)
                self.say("250 queued")
            elif cmd == "QUIT":
                return self.say("221 bye")
            else:
                self.say("250 ok")


socketserver.ThreadingTCPServer.allow_reuse_address = True
socketserver.ThreadingTCPServer((HOST, int(PORT)), Sink).serve_forever()
