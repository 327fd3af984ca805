#!/usr/bin/env python3
"""Stand-in for the PATO warning light, on the device end of a pty pair: records every command it receives.

  pato.py DEVICE LOGFILE

Commands have the shape "@??<mode><H><L>!"; each one is appended to LOGFILE on a line of its own and printed.
"""
import os
import sys
import tty


def main():
    device, log = sys.argv[1:3]
    fd = os.open(device, os.O_RDWR | os.O_NOCTTY)
    tty.setraw(fd)
    pending = b''
    while True:
        pending += os.read(fd, 256)
        while b'!' in pending:
            command, pending = pending.split(b'!', 1)
            text = command.decode('ascii', 'replace').strip() + '!'
            with open(log, 'a', encoding='utf-8') as out:
                out.write(text + '\n')
            print(text, flush=True)


if __name__ == '__main__':
    main()
