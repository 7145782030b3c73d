"""Shared by the device stand-ins: CRC8 as the program computes it, the port, a values file."""
import os
import termios
import tty


def crc8(data):
    """Reflected polynomial 0x8C, initial value 0, least significant bit first."""
    crc = 0
    for value in data:
        for _ in range(8):
            mix = (value ^ crc) & 1
            crc >>= 1
            value >>= 1
            if mix:
                crc ^= 0x8C
    return crc


def open_port(path):
    fd = os.open(path, os.O_RDWR | os.O_NOCTTY)
    tty.setraw(fd)
    termios.tcflush(fd, termios.TCIOFLUSH)
    return fd


def read_values(path, defaults):
    """key = value lines (# starts a comment); numbers as int or float, the rest as text."""
    values = dict(defaults)
    if path and os.path.exists(path):
        for line in open(path, encoding='utf-8'):
            line = line.split('#', 1)[0].strip()
            if '=' in line:
                key, value = (part.strip() for part in line.split('=', 1))
                try:
                    values[key] = int(value, 0)
                except ValueError:
                    try:
                        values[key] = float(value)
                    except ValueError:
                        values[key] = value
    return values
