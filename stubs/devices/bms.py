#!/usr/bin/env python3
"""Stand-in for the battery management system (not rebuilt here): answers the 32-byte requests of
BMS_Com one at a time, as BMS_Com.CheckData reads them, from a values file that is read again for
every request. It keeps the serial number and the parameters written to it while it runs.

Usage: bms.py DEVICE [VALUES_FILE] [--silent]
  DEVICE       the device end of a port pair, e.g. /tmp/dev0 (stubs/devices/ports.sh)
  VALUES_FILE  key = value lines, see bms_values.txt
  --silent     read requests but never answer (the program then reports that the BMS does not answer)
"""
import argparse
import os
import struct
import sys
import time

from common import crc8, open_port, read_values, send

DEFAULTS = {'serial': 0, 'logged_in': 1, 'cells': 14, 'cell_mv': '3700', 'balancer': 0, 'pre_load_mv': 0,
            'load_current': 0, 'unload_current': 0, 'temp_accu': '20', 'temp_charger': 0, 'temp_powerswitch': 0,
            'temp_ltc1': 0, 'temp_ltc2': 0, 'c_ist_derated': 0, 'c_prom_derated': 0, 'e_ist_derated': 0,
            'e_ist_unrated': 0, 'c_ist_unrated': 0, 'c_prom_unrated': 0, 'sk_betriebsart': 0, 'sk_entladen': 0,
            'sk_laden': 0, 'error': 0, 'status': 0, 'c_nenn': 0, 'u_nenn': 0, 'load_cycles': 0, 'c_sum_load': 0,
            'c_sum_unload': 0, 'e_sum_load': 0, 'e_sum_unload': 0, 'firmware': 'V1.0', 'soh': 1000}


def name(text):
    return text.encode('cp1252').ljust(16, b' ')


def numbers(text):
    return [int(float(part)) for part in str(text).split(',') if part.strip()]


def fast(v):
    cells = (numbers(v['cell_mv']) * 18)[:18] if len(numbers(v['cell_mv'])) == 1 else (numbers(v['cell_mv']) + [0] * 18)[:18]
    used = cells[:v['cells']]
    low, high = min(used), max(used)
    temps = (numbers(v['temp_accu']) + [0] * 5)[:5] if len(numbers(v['temp_accu'])) > 1 else numbers(v['temp_accu']) * 5
    status = v['status'] | (0x4000 if v['logged_in'] else 0)
    body = name('BMS_RD_DATA_FAST') + struct.pack('<I', sum(used)) + struct.pack('<18h', *cells)
    body += struct.pack('<IhBhBhI', v['balancer'], low, used.index(low) + 1, high, used.index(high) + 1, high - low, v['pre_load_mv'])
    body += struct.pack('<ii5h4h', v['load_current'], v['unload_current'], *temps, v['temp_charger'], v['temp_powerswitch'],
                        v['temp_ltc1'], v['temp_ltc2'])
    body += struct.pack('<IHIIIH3BiH', v['c_ist_derated'], v['c_prom_derated'], v['e_ist_derated'], v['e_ist_unrated'],
                        v['c_ist_unrated'], v['c_prom_unrated'], v['sk_betriebsart'], v['sk_entladen'], v['sk_laden'],
                        v['error'], status & 0xFFFF)
    return body.ljust(128, b'\0')


def slow(v, serial):
    body = name('BMS_RD_DATA_SLOW') + struct.pack('<iIHIIIII', serial, v['c_nenn'], v['u_nenn'], v['load_cycles'],
                                                  v['c_sum_load'], v['c_sum_unload'], v['e_sum_load'], v['e_sum_unload'])
    body += str(v['firmware']).encode('cp1252')[:9].ljust(9, b'\0') + b'\0'
    body += struct.pack('<ihB', 0, v['soh'], 0)
    return body.ljust(64, b'\0')


def block(text, value=0, low=0, high=0):
    return (name(text) + struct.pack('<iii', value, low, high)).ljust(31, b'\0') + b'\0'


def main():
    parser = argparse.ArgumentParser()
    parser.add_argument('device')
    parser.add_argument('values', nargs='?')
    parser.add_argument('--silent', action='store_true')
    args = parser.parse_args()

    start = read_values(args.values, DEFAULTS)
    serial = start['serial']
    logged_in = bool(start['logged_in'])
    # Block BMS_RD_P_nn (1..35) fills the program's Para(nn - 1): value, min, max. Para(21), the
    # number of cells, comes in block 22.
    params = {n: [0, 0, 1000] for n in range(1, 36)}
    params[22] = [start['cells'], 1, 18]
    for n in params:
        if 'p%02d' % n in start:
            params[n] = (numbers(start['p%02d' % n]) + [0, 0, 0])[:3]

    fd = open_port(args.device)
    buffer = b''
    print('BMS stand-in on %s, serial %d' % (args.device, serial), flush=True)
    while True:
        buffer += os.read(fd, 256)
        while len(buffer) >= 32:
            request, buffer = buffer[:32], buffer[32:]
            command = request[:16].decode('cp1252').strip()
            value, = struct.unpack_from('<i', request, 16)
            if crc8(request[:31]) != request[31]:
                print('request with wrong CRC dropped: %s' % command, flush=True)
                continue
            v = read_values(args.values, DEFAULTS)
            v['logged_in'] = logged_in
            if command == 'BMS_RD_SERNR':
                reply = block('BMS_RD_SERNR_OK', serial) if serial else block('BMS_RD_SERNR_NOK')
            elif command == 'BMS_WR_SERNR':
                serial = value
                reply = block('BMS_WR_SERNR_OK', serial)
            elif command in ('BMS_LOGIN', 'BMS_LOGOUT'):
                logged_in = command == 'BMS_LOGIN'
                reply = block(command + '_OK')
            elif command == 'BMS_RD_PARAMETER':
                if logged_in:
                    reply = b''.join(block('BMS_RD_P_%02d' % n, *params[n]) for n in sorted(params)) + block('BMS_RD_P_END')
                else:
                    reply = block('BMS_NO_LOGIN')
            elif command.startswith('BMS_WR_P_') and command[9:].isdigit():
                params[int(command[9:])][0] = value
                reply = block(command, value)
            elif command == 'BMS_WR_P_DEFAULT':
                reply = block(command)
            elif command == 'BMS_RD_DATA_FAST':
                reply = fast(v)
            elif command == 'BMS_RD_DATA_SLOW':
                reply = slow(v, serial)
            else:
                print('unknown request %s' % command, flush=True)
                continue
            print('%s %d' % (command, value), flush=True)
            if not args.silent:
                time.sleep(0.005)
                send(fd, reply)


if __name__ == '__main__':
    sys.exit(main())
