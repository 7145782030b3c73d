"""Shared by the device stand-ins: CRC8 as the program computes it, the port, a values file."""
import os
import termios
import time
import tty

BAUD_RATE = 115200  # the program's default for every link
PIECE = 16  # bytes a UART's receive buffer hands on at a time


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


def send(fd, data):
    """Writes data as a serial line delivers it: in pieces of PIECE bytes, each once the line has
    carried it (10 bits a byte at BAUD_RATE), so the program sees a telegram arrive in parts."""
    for start in range(0, len(data), PIECE):
        piece = data[start:start + PIECE]
        time.sleep(len(piece) * 10 / BAUD_RATE)
        os.write(fd, piece)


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
