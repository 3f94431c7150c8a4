#!/usr/bin/env python3
"""Stand-in for the FC3 frequency counter unit, a device these machines lack.

Opens a pseudo-terminal, links it as /dev/ttyACM0 and answers the commands that the link's
class (src/comm.vb) defines at its head. Ending it is unplugging the unit.
"""
import argparse, os, select, signal, struct, sys, tty

LINK = '/dev/ttyACM0'
args = argparse.ArgumentParser(description=__doc__)
args.add_argument('--pid', type=int, default=65026, help='USB product id')
args.add_argument('--freq', type=int, default=12345, help='frequency counted in 1 s')
args.add_argument('--level', type=int, default=512000, help='input level in thousandths')
args.add_argument('--offset', type=int, default=0)
args = args.parse_args()

master, slave = os.openpty()
tty.setraw(slave)
if os.path.lexists(LINK):
    os.remove(LINK)
os.symlink(os.ttyname(slave), LINK)
signal.signal(signal.SIGTERM, lambda *_: sys.exit(0))

gate = 0   # 0: 1 s, 1: 100 ms, 2: 10 ms
range_ = 0  # the high input range reports a tenth of the level


def reply(command):
    global gate, range_
    if command == b':20':
        return struct.pack('<H', args.pid) + b'01.00' + b'FC3 stand-in'.ljust(20) + b'Frequency counter'.ljust(20)
    if command == b':21':
        return bytes(4) + struct.pack('<ii', args.freq, args.level // 10 ** range_) + bytes([gate, 0, 1])
    if command == b':22':
        gate = (gate + 1) % 3
    elif command == b':23':
        range_ = 1 - range_
    elif command == b':32':
        return b'\0' + struct.pack('<i', args.offset) + bytes(4)
    return b''


try:
    pending = b''
    while True:
        select.select([master], [], [])
        pending += os.read(master, 64)
        while b'\r' in pending:
            command, pending = pending.split(b'\r', 1)
            os.write(master, reply(command))
finally:
    os.remove(LINK)
