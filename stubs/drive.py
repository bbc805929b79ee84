#!/usr/bin/env python3
"""Stand-in for the stepper-motor drive, which can't be had here.

Serves a pseudo-terminal linked at /dev/ttyUSB0 and answers as the drive does: every message and
every answer ends with a carriage return.
  M                  -> M=<maximum RMS current in mA>
  R                  -> R=<run mA>,<hold mA>,<delay ms>,<step>
  D<run>,<hold>,<delay>,<step> -> D=OK, runs with those settings (RAM only); D=ER if unreadable
  B<run>,<hold>,<delay>,<step> -> B=OK, runs with them and burns them into the memory file; B=ER
The burnt settings are read again at the next start. Prints the link's name once it serves.
"""
import argparse
import os
import pty
import signal
import sys
import tty

parser = argparse.ArgumentParser(description=__doc__.splitlines()[0])
parser.add_argument("--link", default="/dev/ttyUSB0", help="name the pseudo-terminal is linked at")
parser.add_argument("--max-current", type=int, default=3000, help="maximum RMS current in mA")
parser.add_argument("--memory", default=os.path.join(os.path.dirname(os.path.abspath(__file__)), "drive-memory.txt"),
                    help="file that stands for the drive's memory")
args = parser.parse_args()


def parse_settings(text):
    """The four settings of a D or B packet, or None when the packet can't be read."""
    fields = text.split(",")
    try:
        [float(f) for f in fields]
    except ValueError:
        return None
    return text if len(fields) == 4 else None


def answer(message):
    global settings
    command, rest = message[:1], message[1:]
    if command == "M":
        return "M=%d" % args.max_current
    if command == "R":
        return "R=" + settings
    if command in ("D", "B"):
        new = parse_settings(rest)
        if new is None:
            return command + "=ER"
        settings = new
        if command == "B":
            with open(args.memory, "w") as f:
                f.write(settings + "\n")
        return command + "=OK"
    return "?"


try:
    with open(args.memory) as f:
        settings = f.read().strip()
except OSError:
    settings = "0,0,50,64"

master, slave = pty.openpty()  # the slave side stays open here, so reading the master never fails with EIO
tty.setraw(slave)
if os.path.islink(args.link):  # a link left behind; a real device is never replaced
    os.unlink(args.link)
os.symlink(os.ttyname(slave), args.link)
signal.signal(signal.SIGTERM, lambda *_: sys.exit(0))
print(args.link, flush=True)
try:
    pending = b""
    while True:
        pending += os.read(master, 256)
        while b"\r" in pending:
            line, pending = pending.split(b"\r", 1)
            os.write(master, answer(line.decode("ascii", "replace")).encode("ascii") + b"\r")
finally:
    os.unlink(args.link)
