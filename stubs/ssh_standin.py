#!/usr/bin/python3
"""Stand-in for the satellite receiver's SSH service (a device, not part of this project), for tests.

Run with Debian's python3-paramiko:
  /usr/bin/python3 stubs/ssh_standin.py --host 127.0.0.1 --port 22 --user root --password PASS --log /tmp/ssh.log
It makes a fresh RSA host key in memory at each start, accepts password login for the given user only,
and answers "exec" requests on "session" channels: for each command it appends one line
  <user><TAB><command>
to the --log file, writes "stand-in ran: <command>\n" on the channel's stdout and exits with status 0.
Nothing is really run. It prints "ready" once listening; one thread per connection; stop it with a signal.
"""
import argparse, socket, sys, threading, time
import paramiko

parser = argparse.ArgumentParser(description="SSH service stand-in")
parser.add_argument("--host", default="127.0.0.1")
parser.add_argument("--port", type=int, default=22)
parser.add_argument("--user", default="root")
parser.add_argument("--password", required=True)
parser.add_argument("--log", required=True)
options = parser.parse_args()
HOST_KEY = paramiko.RSAKey.generate(2048)
log_lock = threading.Lock()


class Server(paramiko.ServerInterface):
    def __init__(self):
        self.user = None

    def get_allowed_auths(self, username):
        return "password"

    def check_auth_password(self, username, password):
        if username == options.user and password == options.password:
            self.user = username
            return paramiko.AUTH_SUCCESSFUL
        return paramiko.AUTH_FAILED

    def check_channel_request(self, kind, chanid):
        return paramiko.OPEN_SUCCEEDED if kind == "session" else paramiko.OPEN_FAILED_ADMINISTRATIVELY_PROHIBITED

    def check_channel_exec_request(self, channel, command):
        cmd = command.decode("utf-8", "replace")
        with log_lock, open(options.log, "a", encoding="utf-8") as f:
            f.write("%s\t%s\n" % (self.user, cmd))
            f.flush()
        threading.Thread(target=self.answer, args=(channel, cmd), daemon=True).start()
        return True

    @staticmethod
    def answer(channel, cmd):
        time.sleep(0.2)  # paramiko replies to the exec request only after the check returns: answer after that
        channel.sendall(("stand-in ran: %s\n" % cmd).encode("utf-8"))
        channel.send_exit_status(0)
        channel.close()


def handle(conn):
    t = paramiko.Transport(conn)
    t.add_server_key(HOST_KEY)
    try:
        t.start_server(server=Server())
        chans = []  # keep accepted channels referenced: paramiko closes a channel that is garbage-collected
        while t.is_active():
            c = t.accept(1)
            chans = [x for x in chans if not x.closed] + ([c] if c else [])
    except Exception as e:
        print("connection ended: %r" % e, file=sys.stderr)
    finally:
        t.close()


listener = socket.socket(socket.AF_INET, socket.SOCK_STREAM)
listener.setsockopt(socket.SOL_SOCKET, socket.SO_REUSEADDR, 1)
listener.bind((options.host, options.port))
listener.listen(16)
print("ready", flush=True)
while True:
    conn, _ = listener.accept()
    threading.Thread(target=handle, args=(conn,), daemon=True).start()
