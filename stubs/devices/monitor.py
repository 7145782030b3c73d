#!/usr/bin/env python3
"""Stand-in for the MonitorSM device (not rebuilt here): a text terminal on a serial port. Each
command arrives as ASCII plus one CRC8 byte, with no line end; the stand-in takes a command as
complete where its CRC8 follows it and answers in text (code page 1252):
  menu           a NUL (clear screen), then the menu text from the menu file
  exit, quit     an acknowledgement naming the command
  reboot         a NUL, a reboot notice, then the menu
  index<sep>value<end>  (a parameter line) an acknowledgement naming the index and the value
  anything else  an acknowledgement naming the command
Usage: monitor.py DEVICE [MENU_FILE]
"""
import argparse
import os
import select
import sys

from common import crc8, open_port, send


def answer(command, menu):
    if command == 'menu':
        return '\0' + menu
    if command in ('exit', 'quit'):
        return '%s: ok\r\n' % command
    if command == 'reboot':
        return '\0rebooting...\r\n' + menu
    text = command.rstrip('\r\n')
    for separator in (',', ';', '=', ':', ' '):
        if separator in text:
            index, value = text.split(separator, 1)
            return 'parameter %s = %s: ok\r\n' % (index, value)
    return 'command %s: ok\r\n' % text


def main():
    parser = argparse.ArgumentParser()
    parser.add_argument('device')
    parser.add_argument('menu', nargs='?')
    args = parser.parse_args()
    menu = open(args.menu, encoding='utf-8').read().replace('\n', '\r\n') if args.menu else 'MonitorSM\r\n'

    fd = open_port(args.device)
    buffer = b''
    print('MonitorSM stand-in on %s' % args.device, flush=True)
    while True:
        if select.select([fd], [], [], 0.03)[0]:
            buffer += os.read(fd, 256)
            continue
        if not buffer:
            continue
        chunk, buffer = buffer, b''
        # Commands sent close together arrive as one chunk: each ends where its CRC8 follows.
        start = 0
        for end in range(1, len(chunk)):
            if start < end and crc8(chunk[start:end]) == chunk[end]:
                command = chunk[start:end].decode('ascii', 'replace')
                print('command %r' % command, flush=True)
                send(fd, answer(command, menu).encode('cp1252'))
                start = end + 1
        if start < len(chunk):
            print('CRC wrong: %r' % chunk[start:], flush=True)
            send(fd, ('CRC error: %s\r\n' % chunk[start:-1].decode('ascii', 'replace')).encode('cp1252'))

if __name__ == '__main__':
    sys.exit(main())
