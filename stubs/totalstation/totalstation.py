#!/usr/bin/env python3
"""Stand-in for a total station tracking a prism (TsApp's TS1 or TS2), on the device end of a pty pair.

  totalstation.py DEVICE PATHFILE [INTERVAL]

PATHFILE holds one "X,Y" point a line (X northing, Y easting). The station moves along the path, one point
every INTERVAL seconds (default 1), back and forth, and sends for each point the line
"Ed 0000,PT01,0,0,X,Y,Z" ending CR LF: fields 4 and 5 are X and Y.
"""
import os
import sys
import time
import tty


def main():
    device, path = sys.argv[1:3]
    interval = float(sys.argv[3]) if len(sys.argv) > 3 else 1.0
    with open(path, encoding='utf-8') as f:
        points = [line.strip().split(',')[:2] for line in f if line.strip()]
    route = points + points[-2:0:-1]
    fd = os.open(device, os.O_RDWR | os.O_NOCTTY)
    tty.setraw(fd)
    while True:
        for x, y in route:
            line = 'Ed 0000,PT01,0,0,%.3f,%.3f,0.000\r\n' % (float(x), float(y))
            os.write(fd, line.encode('ascii'))
            print(line.strip(), flush=True)
            time.sleep(interval)


if __name__ == '__main__':
    main()
