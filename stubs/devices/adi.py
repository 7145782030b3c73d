#!/usr/bin/env python3
"""Stand-in for the ADI motor controller (not rebuilt here): streams the 87-byte data frame that
ADI_Com.CheckData decodes, built from a values file that is read again for every frame, and prints
the 32-byte control telegrams ADI_Com.SendData writes back. One instance serves one drive.

Usage: adi.py DEVICE [VALUES_FILE] [--interval MS] [--silent]
  DEVICE       the device end of a port pair, e.g. /tmp/dev0 (stubs/devices/ports.sh)
  VALUES_FILE  key = value lines, see adi_values.txt; missing keys are 0
  --silent     never send a frame (the program then reports that the controller does not answer)
"""
import argparse
import os
import select
import struct
import sys
import time

from common import crc8, open_port, read_values, send

DEFAULTS = {'pwm': 1200, 'voltage': 0.0, 'battery_current': 0.0, 'rpm': 0, 'temp_battery': 0, 'temp_motor': 0,
            'temp_controller': 0, 'bms_status': 0, 'motor_current': 0, 'capacity': 0.0, 'minutes': 0, 'status': 0,
            'error': 0, 'reserved': 0, 'throttle': 0, 'torque_sensor': 0, 'error_mc300': 0, 'warn_mc300': 0,
            'adi_tx': 0, 'adi_rx': 0, 'bms_tx': 0, 'bms_rx': 0, 'temp_motor_calc': 0, 'temp1_motor': 0,
            'temp2_motor': 0, 'temp_steller1': 0, 'temp_steller2': 0, 'teach_req': 0, 'frg_delay': 0}
DEFAULTS.update({'error_bms%d' % i: 0 for i in range(1, 9)})


def frame(v):
    body = bytes([85, 1, 87, 0, 0])
    body += struct.pack('<HHhH', v['pwm'], round(v['voltage'] * 100), round(v['battery_current'] / 0.7815) + 512, v['rpm'])
    body += bytes([v['temp_battery'], v['temp_motor'], v['temp_controller']])
    body += struct.pack('<HhHHH', v['bms_status'], v['motor_current'], round(v['capacity'] * 10), v['minutes'], v['status'])
    body += bytes([v['error'], v['reserved'], v['throttle']])
    body += struct.pack('<HI', v['torque_sensor'], v['error_mc300'])
    body += struct.pack('<8I', *(v['error_bms%d' % i] for i in range(1, 9)))
    body += struct.pack('<I4H', v['warn_mc300'], v['adi_tx'], v['adi_rx'], v['bms_tx'], v['bms_rx'])
    body += bytes([v[k] for k in ('temp_motor_calc', 'temp1_motor', 'temp2_motor', 'temp_steller1',
                                  'temp_steller2', 'teach_req', 'frg_delay')])
    assert len(body) == 86
    return body + bytes([crc8(body)])


def report_control(buffer):
    """Prints each complete control telegram in buffer and returns what is left."""
    while len(buffer) >= 32:
        start = buffer.find(bytes([1, 85, 32]))
        if start < 0:
            return buffer[-2:]
        if len(buffer) - start < 32:
            return buffer[start:]
        telegram, buffer = buffer[start:start + 32], buffer[start + 32:]
        ok = 'ok' if crc8(telegram[:31]) == telegram[31] else 'CRC wrong'
        speed, = struct.unpack_from('<H', telegram, 7)
        print('control: speed=%d torque=%d values=%s crc %s' % (speed, telegram[9], list(telegram[10:14]), ok), flush=True)
    return buffer


def main():
    parser = argparse.ArgumentParser()
    parser.add_argument('device')
    parser.add_argument('values', nargs='?')
    parser.add_argument('--interval', type=int, default=100)
    parser.add_argument('--silent', action='store_true')
    args = parser.parse_args()

    fd = open_port(args.device)
    buffer = b''
    next_frame = time.monotonic()
    print('ADI stand-in on %s' % args.device, flush=True)
    while True:
        wait = max(0, next_frame - time.monotonic())
        if select.select([fd], [], [], wait)[0]:
            buffer = report_control(buffer + os.read(fd, 256))
        if time.monotonic() >= next_frame:
            next_frame += args.interval / 1000
            if not args.silent:
                send(fd, frame(read_values(args.values, DEFAULTS)))


if __name__ == '__main__':
    sys.exit(main())
