#!/usr/bin/env python3
"""Stand-in for the Cipherlab 8xxx cradle (scanner model CLAB, driver ScannerClab).

Answers the driver's commands on a serial line, each line ended by a carriage return:
  R  read:   one line per stored scan, then OVER
  D  delete: empties the store, then ACK (NAK when the store cannot be written)
  L  lookup: NOFILE when no scan is stored, else NAK (the replies ByteParser's comments give)
The stored scans are the lines of a text file, "yyyy-MM-dd HH:mm:ss;code type;barcode" each.

The serial line is one end of a pty pair made with socat; the program opens the other end
(see README: socat, ptyshim.c preloaded into Mono, SCANNER_PORT_COM<n>).
Usage: python3 cradle.py <tty of the cradle end> <file of stored scans>
"""
import os
import sys
import tty


def records(store):
    try:
        with open(store, encoding="latin-1") as f:
            return [line.rstrip("\r\n") for line in f if line.strip()]
    except FileNotFoundError:
        return []


def answer(command, store):
    if command == "R":
        return "".join(r + "\r" for r in records(store)) + "OVER\r"
    if command == "D":
        try:
            open(store, "w").close()
            return "ACK\r"
        except OSError:
            return "NAK\r"
    if command == "L":
        return "NAK\r" if records(store) else "NOFILE\r"
    return ""


def main():
    line, store = sys.argv[1], sys.argv[2]
    fd = os.open(line, os.O_RDWR | os.O_NOCTTY)
    tty.setraw(fd)
    print("ready", flush=True)
    pending = b""
    while True:
        pending += os.read(fd, 256)
        while b"\r" in pending:
            command, pending = pending.split(b"\r", 1)
            reply = answer(command.decode("latin-1").strip(), store)
            if reply:
                os.write(fd, reply.encode("latin-1"))


if __name__ == "__main__":
    main()
