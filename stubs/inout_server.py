#!/usr/bin/env python3
"""Stand-in for the InOut cloud that RiPre talks to: its SQL Server (TDS 7.2-7.4 over plain TCP,
no TLS) and its report page RepRipre.aspx (HTTP POST). For local runs and tests only: this is NOT
the real InOut service. It checks no password, keeps its own SQLite tables, turns the few T-SQL
forms RiPre sends into SQLite, and returns only what is in those tables (a run or a test fills
them with plain INSERTs, over TDS or straight into the SQLite file).

Usage: python3 stubs/inout_server.py [--port 14330] [--http-port 18080] [--db /tmp/inout.sqlite]
Both ports are bound on 127.0.0.1 only.
"""
import argparse, datetime, http.server, os, re, socketserver, sqlite3, struct, sys, tempfile
import threading, urllib.parse, uuid

# Tables the stand-in keeps. Columns marked ":i" are INTEGER; all others are TEXT compared
# case-insensitively, like SQL Server's default collation. The column order matters where RiPre
# reads SELECT * by position (noted per table).
TABLES = {
    # Company row. Form8 upload takes column 0 (Username); SingolaAzienda returns it by name.
    'DatiAzienda': 'Username Azienda Password Referente Luncod Versione Email Cookie',
    # Staff list. Form8 upload deletes/inserts it by Username; ElencoNomi reads it.
    'ElencoPersone': 'code_id Full_name Other_code Categoria Username Personal_Password Periodo',
    'alertinout': 'Cookie Code_id Nominativo Alertemail Email Alertsms numerosms usernameskebby '
                  'passwordskebby orariochiusura UltimoInvio',
    'Scadenze': 'Cookie Code_Id DescrizioneScadenza DataScadenza CategoriaScadenza EmailAlert '
                'Giornipreavviso Inviata Vista',
    # controllamensili reads 1 Descrizione, 4 Giorno, 5 G_Set, 6-9 the four times.
    'Turni': 'Cookie Descrizione Anno:i Mese:i Giorno:i G_Set Inizio1 Fine1 Inizio2 Fine2',
    # controllamensili reads 1 (CodRilVir) and 3 (monthly schedule name).
    'AssegnazioneTurni': 'Cookie Code_id Nominativo DescrizioneTurno',
    # Job orders that scaricacommesseinoutvalnevia copies into the local Commesseorari.
    'Commesseorari': 'Cookie Descrizione ENT1 USC1 ENT2 USC2 Ordinarie OreSabato Dispositivo '
                     'Coordinate Raggio TotaleOre',
    # Punches served by the report page (one row per employee code and day, three in/out pairs).
    'Timbrature': 'Cookie Code_id Nominativo Anno:i Mese:i Giorno:i Entrata1 Uscita1 Entrata2 '
                  'Uscita2 Entrata3 Uscita3',
}
# Stored procedures RiPre calls (Form1.EsportazionePaghe.vb). DammiDati reads SingolaAzienda's columns by name;
# GetArray reads ElencoNomi's columns 0,1,2,3,6 as CodRilVir; full name; -; badge; "Periodo:...".
PROCEDURES = {
    'singolaazienda': 'SELECT Username, Azienda, Password, Referente, Luncod, Versione, Email '
                      'FROM DatiAzienda WHERE Cookie = @Cookie',
    'elenconomi': 'SELECT code_id, Full_name, Categoria, Other_code, Username, Personal_Password, '
                  'Periodo FROM ElencoPersone WHERE Username = @Username',
}
SPECIAL_PROCS = {10: 'sp_executesql'}          # RPC ProcIDs (MS-TDS 2.2.6.6)
COLLATION = bytes([0x09, 0x04, 0xD0, 0x00, 0x34])  # SQL_Latin1_General_CP1_CI_AS, code page 1252
TDS74 = 0x74000004
DONE_MORE, DONE_ERROR, DONE_COUNT, DONE_ATTN = 0x01, 0x02, 0x10, 0x20


def log(msg):
    print('[inout-stub] ' + msg, file=sys.stderr, flush=True)


def open_db(path, create=False):
    db = sqlite3.connect(path, timeout=10, isolation_level=None, check_same_thread=False)
    for name, cols in TABLES.items() if create else ():
        defs = [c[:-2] + ' INTEGER' if c.endswith(':i') else c + ' TEXT COLLATE NOCASE'
                for c in cols.split()]
        db.execute('CREATE TABLE IF NOT EXISTS %s (%s)' % (name, ', '.join(defs)))
    return db


# ---------------------------------------------------------------- T-SQL -> SQLite
LITERAL = re.compile(r"(?:(?<![\w@#$])[Nn])?'(?:[^']|'')*'|--[^\n]*|/\*.*?\*/", re.S)


def translate(sql):
    """Splits a T-SQL text on ';' and rewrites each statement for SQLite. Only the forms RiPre
    and its tests need: dbo. prefixes, N'..' literals, GETDATE(), ISNULL(), SELECT TOP n."""
    lits = []

    def hide(m):                       # string literals are kept out of the rewriting
        s = m.group(0)
        if s[:2] in ('--', '/*'):
            return ' '
        lits.append(s.lstrip('Nn'))
        return '\0%d\0' % (len(lits) - 1)
    out = []
    for st in LITERAL.sub(hide, sql).split(';'):
        if not st.strip():
            continue
        st = re.sub(r'(?i)(\[dbo\]|\bdbo)\s*\.\s*', '', st)
        st = re.sub(r'(?i)\bgetdate\s*\(\s*\)', "datetime('now','localtime')", st)
        st = re.sub(r'(?i)\bisnull\s*\(', 'ifnull(', st)
        m = re.match(r'(?is)(\s*select\s+(?:distinct\s+)?)top\s*\(?\s*(\d+)\s*\)?(.*)', st)
        if m:
            st = '%s%s LIMIT %s' % (m.group(1), m.group(3).rstrip(), m.group(2))
        out.append(re.sub(r'\0(\d+)\0', lambda m: lits[int(m.group(1))], st).strip())
    return out


class CIDict(dict):
    """Parameter values by name; T-SQL @names are case-insensitive."""
    def __getitem__(self, key):
        return dict.__getitem__(self, key.lower())


def run_statements(db, sql, params):
    """Runs every statement of a T-SQL text. Returns (parts, ok): parts holds result-set token
    bytes and (status, rowcount) tuples for the DONE tokens, which the caller renders."""
    parts = []
    for st in translate(sql):
        log('sql: ' + st)
        if re.match(r'(?is)\s*(set|use)\b', st):      # session options: nothing to do here
            parts.append((0, 0))
            continue
        try:
            cur = db.execute(st, params)
            if cur.description:
                rows = cur.fetchall()
                parts += [result_set([d[0] for d in cur.description], rows),
                          (DONE_COUNT, len(rows))]
            else:
                parts.append((DONE_COUNT, cur.rowcount) if cur.rowcount >= 0 else (0, 0))
        except sqlite3.Error as e:
            log('error: %s' % e)
            num = next((n for k, n in (('no such table', 208), ('no such column', 207),
                                       ('syntax error', 102), ('binding', 137)) if k in str(e)), 50000)
            return parts + [error_token(str(e), num), (DONE_ERROR, 0)], False
    return parts or [(0, 0)], True


def render(parts, tok, more_at_end):
    dones = [i for i, p in enumerate(parts) if isinstance(p, tuple)]
    return b''.join(p if not isinstance(p, tuple) else
                    done(p[0] | (DONE_MORE if more_at_end or i != dones[-1] else 0), p[1], tok)
                    for i, p in enumerate(parts))


# ---------------------------------------------------------------- TDS tokens (server -> client)
def bvar(s):
    b = s.encode('utf-16-le')
    return bytes([len(b) // 2]) + b


def usvar(s):
    b = s.encode('utf-16-le')
    return struct.pack('<H', len(b) // 2) + b


def token(t, body):
    return bytes([t]) + struct.pack('<H', len(body)) + body


def done(status=0, count=0, tok=0xFD):           # DONE / DONEPROC (0xFE) / DONEINPROC (0xFF)
    return struct.pack('<BHHQ', tok, status, 0, count)


def error_token(msg, number=50000, cls=16):
    return token(0xAA, struct.pack('<iBB', number, 1, cls) + usvar(msg[:4000]) + bvar('inout-stub')
                 + bvar('') + struct.pack('<i', 1))


TYPEINFO = {'int': b'\x26\x04', 'bigint': b'\x26\x08', 'float': b'\x6d\x08',
            'bin': b'\xa5\x40\x1f', 'binmax': b'\xa5\xff\xff',            # varbinary(8000|max)
            'str': b'\xe7\x40\x1f' + COLLATION, 'strmax': b'\xe7\xff\xff' + COLLATION}  # nvarchar


def col_kind(values):
    vs = [v for v in values if v is not None]
    if vs and all(type(v) is int for v in vs):
        return 'int' if all(-2**31 <= v < 2**31 for v in vs) else 'bigint'
    if vs and all(type(v) in (int, float) for v in vs):
        return 'float'
    if vs and all(type(v) is bytes for v in vs):
        return 'bin' if max(map(len, vs)) <= 8000 else 'binmax'
    return 'str' if all(len(str(v)) <= 4000 for v in vs) else 'strmax'


def encode_value(kind, v):
    if kind in ('int', 'bigint', 'float'):
        if v is None:
            return b'\x00'
        fmt = {'int': '<Bi', 'bigint': '<Bq', 'float': '<Bd'}[kind]
        return struct.pack(fmt, struct.calcsize(fmt) - 1, float(v) if kind == 'float' else v)
    if v is None:
        return b'\xff' * (8 if kind.endswith('max') else 2)
    data = v if kind.startswith('bin') else str(v).encode('utf-16-le')
    if kind.endswith('max'):                     # PLP: total length, one chunk, terminator
        return struct.pack('<Q', len(data)) + (struct.pack('<I', len(data)) + data
                                               if data else b'') + b'\0\0\0\0'
    return struct.pack('<H', len(data)) + data


def result_set(cols, rows):                      # COLMETADATA + ROW tokens
    kinds = [col_kind([r[i] for r in rows]) for i in range(len(cols))]
    out = [b'\x81' + struct.pack('<H', len(cols))]
    out += [struct.pack('<IH', 0, 1) + TYPEINFO[k] + bvar(n) for n, k in zip(cols, kinds)]
    out += [b'\xd1' + b''.join(encode_value(k, v) for k, v in zip(kinds, r)) for r in rows]
    return b''.join(out)


# ---------------------------------------------------------------- TDS requests (client -> server)
class Buf:
    def __init__(self, data, pos=0):
        self.b, self.p = data, pos

    def take(self, n):
        if self.p + n > len(self.b):
            raise ValueError('request truncated')
        self.p += n
        return self.b[self.p - n:self.p]

    def u8(self): return self.take(1)[0]
    def u16(self): return struct.unpack('<H', self.take(2))[0]
    def u32(self): return struct.unpack('<I', self.take(4))[0]
    def u64(self): return struct.unpack('<Q', self.take(8))[0]
    def text(self, nchars): return self.take(2 * nchars).decode('utf-16-le')


def read_plp(b):
    if b.u64() == 0xFFFFFFFFFFFFFFFF:
        return None
    out = b''
    while True:
        n = b.u32()
        if n == 0:
            return out
        out += b.take(n)


def read_value(b):
    """TYPE_INFO + value of one RPC parameter (the types SqlClient sends for common .NET values)."""
    t = b.u8()
    if t in (0x26, 0x68, 0x6D, 0x6F, 0x24):      # INTN BITN FLTN DATETIMN GUID
        b.u8()
        d = b.take(b.u8())
        if not d:
            return None
        if t in (0x26, 0x68):
            return int.from_bytes(d, 'little', signed=(t == 0x26))
        if t == 0x6D:
            return struct.unpack('<f' if len(d) == 4 else '<d', d)[0]
        if t == 0x24:
            return str(uuid.UUID(bytes_le=d))
        days, secs = struct.unpack('<iI', d) if len(d) == 8 else struct.unpack('<HH', d)
        secs = secs / 300 if len(d) == 8 else secs * 60
        return (datetime.datetime(1900, 1, 1) + datetime.timedelta(days=days, seconds=secs)
                ).isoformat(' ', 'milliseconds')
    if t in (0x6A, 0x6C):                        # DECIMALN NUMERICN
        b.u8(); b.u8()
        scale, d = b.u8(), b.take(b.u8())
        if not d:
            return None
        v = int.from_bytes(d[1:], 'little') * (1 if d[0] else -1)
        return v if scale == 0 else v / 10 ** scale
    if t in (0xE7, 0xEF, 0xA7, 0xAF, 0xA5, 0xAD):  # NVARCHAR NCHAR VARCHAR CHAR VARBINARY BINARY
        maxlen = b.u16()
        if t not in (0xA5, 0xAD):
            b.take(5)                            # collation
        if maxlen == 0xFFFF:
            d = read_plp(b)
        else:
            n = b.u16()
            d = None if n == 0xFFFF else b.take(n)
        if d is None or t in (0xA5, 0xAD):
            return d
        return d.decode('utf-16-le' if t in (0xE7, 0xEF) else 'cp1252')
    raise ValueError('parameter type 0x%02X is not handled by this stand-in' % t)


class TdsHandler(socketserver.BaseRequestHandler):
    def handle(self):
        self.db, self.psize, self.tds = open_db(self.server.db_path), 4096, TDS74
        try:
            while True:
                typ, data = self.read_msg()
                if typ == 0x12:
                    self.prelogin(data)
                elif typ == 0x10:
                    self.login(data)
                elif typ == 0x01:                # SQL batch: ALL_HEADERS, then UTF-16 text
                    parts, _ = run_statements(self.db, data[self.headers(data):].decode('utf-16-le'), {})
                    self.send(render(parts, 0xFD, False))
                elif typ == 0x03:
                    self.send(self.rpc(data))
                elif typ == 0x06:                # attention: everything was already answered
                    self.send(done(DONE_ATTN))
                else:
                    self.send(error_token('packet type %d not handled' % typ) + done(DONE_ERROR))
        except EOFError:
            pass
        finally:
            self.db.close()

    def recv(self, n):
        buf = b''
        while len(buf) < n:
            chunk = self.request.recv(n - len(buf))
            if not chunk:
                raise EOFError
            buf += chunk
        return buf

    def read_msg(self):                          # joins packets up to the one marked EOM
        data = b''
        while True:
            typ, status, length = struct.unpack('>BBH4x', self.recv(8))
            data += self.recv(length - 8)
            if status & 1:
                return typ, data

    def send(self, payload, typ=0x04):
        size = self.psize - 8
        chunks = [payload[i:i + size] for i in range(0, len(payload), size)] or [b'']
        for i, c in enumerate(chunks):
            last = i == len(chunks) - 1
            self.request.sendall(struct.pack('>BBHHBB', typ, last, len(c) + 8, 51, (i + 1) & 255, 0) + c)

    @staticmethod
    def headers(data):                           # length of ALL_HEADERS (TDS 7.2+)
        return struct.unpack('<I', data[:4])[0]

    def prelogin(self, p):
        i = 0
        while i < len(p) and p[i] != 0xFF:
            tok, off, ln = struct.unpack('>BHH', p[i:i + 5])
            if tok == 1 and ln and p[off] in (1, 3):
                log('client asks for TLS (Encrypt=True): answering ENCRYPT_NOT_SUP, it will refuse')
            i += 5
        opts = [(0, bytes([15, 0, 7, 208, 0, 0])), (1, b'\x02'), (2, b'\x00'), (3, b''), (4, b'\x00')]
        head, body = b'', b''
        for tok, val in opts:                    # VERSION ENCRYPTION(NOT_SUP) INSTOPT THREADID MARS
            head += struct.pack('>BHH', tok, 5 * len(opts) + 1 + len(body), len(val))
            body += val
        self.send(head + b'\xff' + body)

    def login(self, p):
        version, want = struct.unpack('<II', p[4:12])

        def field(off):
            ib, cch = struct.unpack('<HH', p[off:off + 4])
            return p[ib:ib + 2 * cch].decode('utf-16-le')
        user, database = field(40), field(68) or 'master'
        log('login: user %r, database %r, TDS 0x%08X' % (user, database, version))
        if version < 0x72090002:
            self.send(token(0xAA, struct.pack('<iBB', 4002, 1, 20) + usvar('TDS < 7.2 not handled')
                            + bvar('inout-stub') + bvar('') + struct.pack('<H', 1)) + done(DONE_ERROR))
            raise EOFError
        self.tds = min(version, TDS74)
        self.send(token(0xE3, b'\x01' + bvar(database) + bvar('master'))            # database
                  + token(0xE3, b'\x07\x05' + COLLATION + b'\x00')                    # collation
                  + token(0xAD, b'\x01' + struct.pack('>I', self.tds) + bvar('Microsoft SQL Server')
                          + bytes([15, 0, 7, 208]))                                   # LOGINACK
                  + token(0xE3, b'\x04' + bvar(str(want if 512 <= want <= 32767 else 4096))
                          + bvar('4096')) + done())                                   # packet size
        self.psize = want if 512 <= want <= 32767 else 4096

    def rpc(self, data):
        try:
            b = Buf(data, self.headers(data))
            n = b.u16()
            name = SPECIAL_PROCS.get(b.u16(), '?') if n == 0xFFFF else b.text(n)
            b.u16()                              # option flags
            params = []
            while b.p < len(b.b) and b.b[b.p] not in (0x80, 0xFE, 0xFF):
                pname = b.text(b.u8())
                b.u8()                           # status flags
                params.append((pname, read_value(b)))
        except ValueError as e:
            return error_token(str(e)) + done(DONE_ERROR, 0, 0xFE)
        proc = re.sub(r'[\[\]]', '', name).split('.')[-1].lower()
        log('rpc: %s %s' % (name, [p for p, _ in params]))
        if proc == 'sp_executesql' and params:
            sql, args = params[0][1] or '', params[2:]
        elif proc in PROCEDURES:
            sql, args = PROCEDURES[proc], params
        else:
            return error_token("Could not find stored procedure '%s'." % name, 2812) + done(DONE_ERROR, 0, 0xFE)
        parts, ok = run_statements(self.db, sql, CIDict((p.lstrip('@').lower(), v) for p, v in args))
        return (render(parts, 0xFF, True) + struct.pack('<Bi', 0x79, 0)       # RETURNSTATUS
                + done(0 if ok else DONE_ERROR, 0, 0xFE))


class TdsServer(socketserver.ThreadingTCPServer):
    allow_reuse_address = daemon_threads = True


# ---------------------------------------------------------------- report page (AggiornaElencoInOut)
class ReportPage(http.server.BaseHTTPRequestHandler):
    """POST /it/RepRipre.aspx with IDAzienda, Anno, Mese. Answer: records joined by '*', each ending
    in '*', then '#'. RiPre writes the records before '#' as lines of Report.csv, where the clock-
    report import reads line 1 as a header and then code;name;dd/mm/yyyy;6 times (the code is CodRilVir)."""
    def do_POST(self):
        if urllib.parse.urlsplit(self.path).path.lower() != '/it/repripre.aspx':
            return self.reply(404, 'not found')
        n = int(self.headers.get('Content-Length') or 0)
        form = urllib.parse.parse_qs(self.rfile.read(n).decode('utf-8'))
        try:
            cookie, anno, mese = form['IDAzienda'][0], int(form['Anno'][0]), int(form['Mese'][0])
        except (KeyError, ValueError):
            return self.reply(400, 'IDAzienda, Anno and Mese are required')
        db = open_db(self.server.db_path)
        rows = db.execute('SELECT Code_id, Nominativo, Giorno, Entrata1, Uscita1, Entrata2, Uscita2, '
                          'Entrata3, Uscita3 FROM Timbrature WHERE Cookie = ? AND Anno = ? AND '
                          'Mese = ? ORDER BY Code_id, Giorno', (cookie, anno, mese)).fetchall()
        db.close()

        def clean(v):
            return '' if v is None else re.sub(r'[*#\r\n]', ' ', str(v))
        recs = ['Code_id;Nominativo;Data;Entrata1;Uscita1;Entrata2;Uscita2;Entrata3;Uscita3'] if rows else []
        recs += [';'.join([clean(r[0]), clean(r[1]), '%02d/%02d/%04d' % (int(r[2] or 0), mese, anno)]
                          + [clean(v) for v in r[3:]]) for r in rows]
        self.reply(200, ''.join(r + '*' for r in recs) + '#')

    def reply(self, code, text):
        body = text.encode('utf-8')
        self.send_response(code)
        self.send_header('Content-Type', 'text/plain; charset=utf-8')
        self.send_header('Content-Length', str(len(body)))
        self.end_headers()
        self.wfile.write(body)

    def log_message(self, fmt, *args):
        log('http: ' + fmt % args)


def main():
    ap = argparse.ArgumentParser(description=__doc__.splitlines()[0])
    ap.add_argument('--port', type=int, default=14330, help='TDS (SQL Server) port')
    ap.add_argument('--http-port', type=int, default=18080, help='report page port')
    ap.add_argument('--db', default=os.path.join(tempfile.gettempdir(), 'inout.sqlite'))
    a = ap.parse_args()
    open_db(a.db, create=True).close()
    tds = TdsServer(('127.0.0.1', a.port), TdsHandler)
    web = http.server.ThreadingHTTPServer(('127.0.0.1', a.http_port), ReportPage)
    tds.db_path = web.db_path = a.db
    threading.Thread(target=web.serve_forever, daemon=True).start()
    log('TDS on 127.0.0.1:%d, report page on http://127.0.0.1:%d/it/RepRipre.aspx, db %s'
        % (a.port, a.http_port, a.db))
    try:
        tds.serve_forever()
    except KeyboardInterrupt:
        pass


if __name__ == '__main__':
    main()
