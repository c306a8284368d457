#!/usr/bin/env python3
"""Stand-in for Microsoft SQL Server, which can't run here.

A small server on 127.0.0.1 that speaks the part of SQL Server's TDS protocol that
System.Data.SqlClient uses (pre-login without encryption, login, SQL batch, sp_executesql RPC,
result sets, row counts, errors) and runs the statements on SQLite: the CDN schema and the dbo
schema are attached SQLite files in --dir, made from schema.sql and sample.sql when missing.
The T-SQL forms the program sends are rewritten first (IF NOT EXISTS (... OBJECT_ID ...) begin
... end, CONVERT(int, x), getdate(), format(d, 'yyyy-MM-dd'), N'...').
"""
import argparse, datetime, os, re, socket, socketserver, sqlite3, struct, threading

HERE = os.path.dirname(os.path.abspath(__file__))
ARGS = None
COLLATION = b'\x09\x04\xd0\x00\x34'


def ucs2(s):
    return s.encode('utf-16-le')


def b_varchar(s):
    return bytes([len(s)]) + ucs2(s)


# ---------------------------------------------------------------- SQLite side

sqlite3.register_converter('DATETIME', lambda b: datetime.datetime.fromisoformat(b.decode()))


def open_db():
    new = not os.path.exists(os.path.join(ARGS.dir, 'cdn.db'))
    db = sqlite3.connect(':memory:', detect_types=sqlite3.PARSE_DECLTYPES, isolation_level=None, check_same_thread=False)
    db.execute("ATTACH DATABASE ? AS dbo", (os.path.join(ARGS.dir, 'dbo.db'),))
    db.execute("ATTACH DATABASE ? AS CDN", (os.path.join(ARGS.dir, 'cdn.db'),))
    db.execute("PRAGMA CDN.busy_timeout = 5000")
    if new:
        for name in ('schema.sql', 'sample.sql'):
            with open(os.path.join(HERE, name), encoding='utf-8') as f:
                db.executescript(f.read())
    return db


def walk(text, start=0):
    """Yields (index, char, depth) for the characters outside quotes; depth counts the open '('."""
    depth, quoted = 0, False
    for i in range(start, len(text)):
        c = text[i]
        if c == "'":
            quoted = not quoted
        elif not quoted:
            depth += (c == '(') - (c == ')')
            yield i, c, depth


def matching_paren(sql, start):
    """Index of the ')' that closes the '(' at start."""
    for i, c, depth in walk(sql, start):
        if c == ')' and depth == 0:
            return i
    raise sqlite3.OperationalError('Incorrect syntax: unbalanced parentheses')


def split_args(text):
    parts, last = [], 0
    for i, c, depth in walk(text):
        if c == ',' and depth == 0:
            parts.append(text[last:i])
            last = i + 1
    return parts + [text[last:]]


NET_FORMAT = [('yyyy', '%Y'), ('MM', '%m'), ('dd', '%d'), ('HH', '%H'), ('mm', '%M'), ('ss', '%S')]


def rewrite_calls(sql):
    """CONVERT(type, x) and format(x, 'fmt') with nested arguments."""
    for name in ('CONVERT', 'format'):
        pat = re.compile(r'\b' + name + r'\s*\(', re.I)
        m = pat.search(sql)
        while m:
            end = matching_paren(sql, m.end() - 1)
            args = split_args(sql[m.end():end])
            if name == 'CONVERT':
                typ = 'INTEGER' if args[0].strip().lower() == 'int' else 'TEXT'
                new = 'CAST(%s AS %s)' % (rewrite_calls(args[1]), typ)
            else:
                fmt = args[1].strip().strip("'")
                for net, c in NET_FORMAT:
                    fmt = fmt.replace(net, c)
                new = "strftime('%s', %s)" % (fmt, rewrite_calls(args[0]))
            sql = sql[:m.start()] + new + sql[end + 1:]
            m = pat.search(sql, m.start() + len(new))
    return sql


IF_NOT_EXISTS = re.compile(
    r"^\s*IF\s+NOT\s+EXISTS\s*\(\s*SELECT\s+\*\s+FROM\s+sys\.objects\s+WHERE\s+object_id\s*=\s*OBJECT_ID\s*\(\s*N?'(?:\[?(\w+)\]?\.)?\[?(\w+)\]?'\s*\)"
    r"\s+AND\s+type\s+in\s*\(\s*N?'U'\s*\)\s*\)\s*begin\b(.*)\bend\s*;?\s*$", re.I | re.S)


def nest_joins(sql):
    """T-SQL's 'a JOIN b JOIN c ON x ON y' (the right side a join of its own) gets the brackets
    SQLite needs: 'a JOIN (b JOIN c ON x) ON y'."""
    open_joins, inserts, depth, quoted = [], [], 0, False
    for m in re.finditer(r"'|\(|\)|\bJOIN\b|\bON\b", sql, re.I):
        tok = m.group().upper()
        if tok == "'":
            quoted = not quoted
        elif quoted:
            continue
        elif tok in '()':
            depth += 1 if tok == '(' else -1
        elif depth == 0 and tok == 'JOIN':
            if open_joins:
                open_joins[-1][1] = True
            open_joins.append([m.end(), False])
        elif depth == 0 and open_joins:
            start, nested = open_joins.pop()
            if nested:
                inserts += [(start, ' ('), (m.start(), ') ')]
    for at, text in sorted(inserts, reverse=True):
        sql = sql[:at] + text + sql[at:]
    return sql


def rewrite(sql):
    sql = nest_joins(sql)
    sql = re.sub(r"\bN'", "'", sql)
    sql = re.sub(r'\bgetdate\s*\(\s*\)', "datetime('now', 'localtime')", sql, flags=re.I)
    sql = re.sub(r'\bCREATE\s+TABLE\s+(?:\[?dbo\]?\.)?\[?(\w+)\]?', r'CREATE TABLE dbo.\1', sql, flags=re.I)
    return rewrite_calls(sql)


def statements(sql):
    """Splits a batch into complete SQLite statements."""
    out, cur = [], ''
    for part in sql.split(';'):
        cur += part + ';'
        if sqlite3.complete_statement(cur):
            if cur.strip(' \t\r\n;'):
                out.append(cur)
            cur = ''
    if cur.strip(' \t\r\n;'):
        out.append(cur)
    return out


def run_batch(db, sql, params=None):
    """Yields (columns, rows, rowcount) for each statement of a T-SQL batch."""
    m = IF_NOT_EXISTS.match(sql)
    if m:
        schema = (m.group(1) or 'dbo')
        found = db.execute("SELECT 1 FROM %s.sqlite_master WHERE type = 'table' AND lower(name) = lower(?)" % schema, (m.group(2),)).fetchone()
        if not found:
            yield from run_batch(db, m.group(3), params)
        return
    for stmt in statements(rewrite(sql)):
        if re.match(r'\s*SET\s', stmt, re.I):
            continue
        cur = db.execute(stmt, params or {})
        if cur.description:
            yield [d[0] for d in cur.description], cur.fetchall(), None
        else:
            yield None, None, cur.rowcount


# ---------------------------------------------------------------- TDS side

def token_done(status, count, curcmd=0xC1):
    return b'\xfd' + struct.pack('<HHQ', status, curcmd, count)


def token_error(number, message, cls=16):
    body = struct.pack('<iBB', number, 1, cls) + struct.pack('<H', len(message)) + ucs2(message) \
        + b_varchar('tds_sqlite') + b_varchar('') + struct.pack('<i', 1)
    return b'\xaa' + struct.pack('<H', len(body)) + body


def column_type(values):
    kinds = {type(v) for v in values if v is not None}
    if kinds <= {int, bool} and kinds:
        return 'int'
    if kinds <= {int, float} and kinds:
        return 'float'
    if kinds == {datetime.datetime} or kinds == {datetime.date}:
        return 'datetime'
    return 'str'


def result_set(columns, rows):
    types = [column_type([r[i] for r in rows]) for i in range(len(columns))]
    out = bytearray(b'\x81' + struct.pack('<H', len(columns)))
    for name, t in zip(columns, types):
        out += struct.pack('<IH', 0, 0x0009)
        out += {'int': b'\x26\x08', 'float': b'\x6d\x08', 'datetime': b'\x6f\x08',
                'str': b'\xe7' + struct.pack('<H', 8000) + COLLATION}[t]
        out += b_varchar(name)
    for r in rows:
        out += b'\xd1'
        for v, t in zip(r, types):
            if v is None:
                out += b'\xff\xff' if t == 'str' else b'\x00'
            elif t == 'int':
                out += b'\x08' + struct.pack('<q', int(v))
            elif t == 'float':
                out += b'\x08' + struct.pack('<d', float(v))
            elif t == 'datetime':
                if not isinstance(v, datetime.datetime):
                    v = datetime.datetime(v.year, v.month, v.day)
                delta = v - datetime.datetime(1900, 1, 1)
                ticks = round((delta.seconds + delta.microseconds / 1e6) * 300)
                out += b'\x08' + struct.pack('<iI', delta.days, ticks)
            else:
                data = ucs2(str(v))[:8000]
                out += struct.pack('<H', len(data)) + data
    return bytes(out)


def read_type_value(buf, pos):
    """Reads TYPE_INFO and the value of one RPC parameter."""
    t = buf[pos]
    pos += 1
    if t in (0xe7, 0xa7, 0xef, 0xaf):
        maxlen = struct.unpack_from('<H', buf, pos)[0]
        pos += 2 + 5
        enc = 'utf-16-le' if t in (0xe7, 0xef) else 'cp1252'
        if maxlen == 0xffff:
            total = struct.unpack_from('<Q', buf, pos)[0]
            pos += 8
            if total == 0xffffffffffffffff:
                return None, pos
            data = b''
            while True:
                n = struct.unpack_from('<I', buf, pos)[0]
                pos += 4
                if n == 0:
                    break
                data += buf[pos:pos + n]
                pos += n
            return data.decode(enc), pos
        n = struct.unpack_from('<H', buf, pos)[0]
        pos += 2
        if n == 0xffff:
            return None, pos
        return buf[pos:pos + n].decode(enc), pos + n
    if t in (0x26, 0x6d, 0x68, 0x6f):
        pos += 1
        n = buf[pos]
        pos += 1
        data = buf[pos:pos + n]
        pos += n
        if n == 0:
            return None, pos
        if t == 0x26 or t == 0x68:
            return int.from_bytes(data, 'little', signed=True), pos
        if t == 0x6d:
            return struct.unpack('<d' if n == 8 else '<f', data)[0], pos
        days, ticks = struct.unpack('<iI', data)
        return datetime.datetime(1900, 1, 1) + datetime.timedelta(days=days, seconds=ticks / 300), pos
    raise sqlite3.OperationalError('Parameter type 0x%02x not supported' % t)


class Client(socketserver.BaseRequestHandler):

    def recv_message(self):
        data, kind = b'', None
        while True:
            head = self.recv_exact(8)
            if not head:
                return None, None
            kind, status, length = head[0], head[1], struct.unpack('>H', head[2:4])[0]
            data += self.recv_exact(length - 8)
            if status & 1:
                return kind, data

    def recv_exact(self, n):
        buf = b''
        while len(buf) < n:
            part = self.request.recv(n - len(buf))
            if not part:
                return b''
            buf += part
        return buf

    def send(self, payload, kind=4):
        size, pid = 4096 - 8, 1
        for i in range(0, max(len(payload), 1), size):
            chunk = payload[i:i + size]
            last = i + size >= len(payload)
            self.request.sendall(struct.pack('>BBHHBB', kind, 1 if last else 0, len(chunk) + 8, 0, pid & 0xff, 0) + chunk)
            pid += 1

    def handle(self):
        self.db = None
        while True:
            kind, data = self.recv_message()
            if kind is None:
                break
            if kind == 0x12:
                self.prelogin()
            elif kind == 0x10:
                if not self.login(data):
                    break
            elif kind == 0x01:
                text = data[struct.unpack_from('<I', data, 0)[0]:].decode('utf-16-le')
                self.execute(text, None)
            elif kind == 0x03:
                self.rpc(data)
            elif kind == 0x0e:
                self.transaction(struct.unpack_from('<H', data, struct.unpack_from('<I', data, 0)[0])[0])
            elif kind == 0x06:
                self.send(token_done(0x0020, 0))
        if self.db:
            self.db.close()

    def prelogin(self):
        opts = [(0, bytes([15, 0, 0x07, 0xd0, 0, 0])), (1, b'\x02'), (2, b'\x00'), (3, b''), (4, b'\x00')]
        offset = len(opts) * 5 + 1
        head, body = b'', b''
        for tok, val in opts:
            head += struct.pack('>BHH', tok, offset + len(body), len(val))
            body += val
        self.send(head + b'\xff' + body)

    def login(self, data):
        version = data[4:8]

        def field(at):
            off, n = struct.unpack_from('<HH', data, at)
            return data[off:off + 2 * n]
        user = field(40).decode('utf-16-le')
        password = bytes((((b ^ 0xa5) << 4) & 0xf0) | ((b ^ 0xa5) >> 4) for b in field(44)).decode('utf-16-le')
        database = field(68).decode('utf-16-le') or ARGS.database
        if user != ARGS.user or password != ARGS.password:
            self.send(token_error(18456, "Login failed for user '%s'." % user, 14) + token_done(0x0002, 0, 0))
            return False
        if database.lower() != ARGS.database.lower():
            self.send(token_error(4060, 'Cannot open database "%s" requested by the login. The login failed.' % database, 11) + token_done(0x0002, 0, 0))
            return False
        self.db = open_db()
        env = lambda typ, new, old: b'\xe3' + struct.pack('<H', 1 + 2 + 2 * (len(new) + len(old))) + bytes([typ]) + b_varchar(new) + b_varchar(old)
        ack_body = b'\x01' + version[::-1] + b_varchar('Microsoft SQL Server') + bytes([15, 0, 0x07, 0xd0])
        collation = b'\xe3' + struct.pack('<H', 8) + b'\x07\x05' + COLLATION + b'\x00'
        self.send(env(1, database, 'master') + env(4, '4096', '4096') + collation
                  + b'\xad' + struct.pack('<H', len(ack_body)) + ack_body + token_done(0, 0, 0))
        return True

    def execute(self, sql, params):
        out = b''
        try:
            results = list(run_batch(self.db, sql, params))
            for i, (cols, rows, count) in enumerate(results):
                more = 0x0001 if i < len(results) - 1 else 0
                if cols is None:
                    out += token_done(0x0010 | more, max(count, 0), 0xC3)
                else:
                    out += result_set(cols, rows) + token_done(0x0010 | more, len(rows))
            if not results:
                out += token_done(0, 0)
        except (sqlite3.Error, ValueError) as e:
            out += token_error(50000, str(e)) + token_done(0x0002, 0)
        self.send(out)

    def transaction(self, request):
        """Transaction manager request: 5 begin, 7 commit, 8 rollback."""
        descriptor = b'\x08' + struct.pack('<Q', 1)
        if request == 5:
            self.db.execute('BEGIN')
            env = b'\x08' + descriptor + b'\x00'
        elif request in (7, 8):
            self.db.execute('COMMIT' if request == 7 else 'ROLLBACK')
            env = bytes([9 if request == 7 else 10]) + b'\x00' + descriptor
        else:
            self.send(token_error(50000, 'Transaction request %d not supported' % request) + token_done(0x0002, 0))
            return
        self.send(b'\xe3' + struct.pack('<H', len(env)) + env + token_done(0, 0))

    def rpc(self, data):
        pos = struct.unpack_from('<I', data, 0)[0]
        n = struct.unpack_from('<H', data, pos)[0]
        pos += 2
        if n == 0xffff:
            proc = struct.unpack_from('<H', data, pos)[0]
            pos += 2
        else:
            proc = data[pos:pos + 2 * n].decode('utf-16-le')
            pos += 2 * n
        pos += 2
        values = []
        try:
            while pos < len(data):
                name = data[pos + 1:pos + 1 + 2 * data[pos]].decode('utf-16-le')
                pos += 1 + 2 * data[pos] + 1
                value, pos = read_type_value(data, pos)
                values.append((name, value))
        except sqlite3.Error as e:
            self.send(token_error(50000, str(e)) + token_done(0x0002, 0))
            return
        if proc not in (10, 'sp_executesql'):
            self.send(token_error(2812, "Could not find stored procedure '%s'." % proc) + token_done(0x0002, 0))
            return
        self.execute(values[0][1], {k.lstrip('@'): v for k, v in values[2:]})


class Server(socketserver.ThreadingTCPServer):
    allow_reuse_address = True
    daemon_threads = True


def main():
    global ARGS
    p = argparse.ArgumentParser(description=__doc__.splitlines()[0])
    p.add_argument('--port', type=int, default=int(os.environ.get('TDS_PORT', '14330')))
    p.add_argument('--dir', default=os.environ.get('TDS_DIR', os.path.join(HERE, 'data')))
    p.add_argument('--database', default='CDN_Firma')
    p.add_argument('--user', default='sa')
    p.add_argument('--password', default='sa')
    ARGS = p.parse_args()
    os.makedirs(ARGS.dir, exist_ok=True)
    with Server(('127.0.0.1', ARGS.port), Client) as s:
        print('tds_sqlite listening on 127.0.0.1:%d, database %s, files in %s' % (ARGS.port, ARGS.database, ARGS.dir), flush=True)
        s.serve_forever()


if __name__ == '__main__':
    main()
