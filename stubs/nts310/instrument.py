#!/usr/bin/env python3
"""Stand-in for an NTS310 total station on a serial line (the device end of a pty pair).

  instrument.py DEVICE send FILE [--wait S]  Download: after S seconds (default 2) sends each line of FILE
                                             ending CR LF, then EOT CR LF.
  instrument.py DEVICE receive OUT          Upload: answers every received line with 0x11 CR LF, writes the
                                             lines to OUT, and stops at EOT.
"""
import os
import sys
import termios
import time
import tty


def main():
    device, mode, path = sys.argv[1:4]
    fd = os.open(device, os.O_RDWR | os.O_NOCTTY)
    tty.setraw(fd)
    termios.tcflush(fd, termios.TCIOFLUSH)
    if mode == 'send':
        time.sleep(float(sys.argv[5]) if len(sys.argv) > 5 else 2)
        with open(path, encoding='utf-8') as f:
            for line in f.read().splitlines():
                if line.strip():
                    os.write(fd, line.encode('utf-8') + b'\r\n')
                    time.sleep(0.05)
        os.write(fd, b'\x04\r\n')
        print('sent', path)
        time.sleep(1)
        return
    received, pending = [], b''
    with open(path, 'w', encoding='utf-8') as out:
        while True:
            pending += os.read(fd, 1024)
            while b'\n' in pending:
                line, pending = pending.split(b'\n', 1)
                line = line.rstrip(b'\r')
                if line.startswith(b'\x04'):
                    print('received', len(received), 'lines, EOT')
                    return
                received.append(line)
                out.write(line.decode('utf-8', 'replace') + '\n')
                out.flush()
                os.write(fd, b'\x11\r\n')
            if pending.startswith(b'\x04'):
                print('received', len(received), 'lines, EOT')
                return


if __name__ == '__main__':
    main()
