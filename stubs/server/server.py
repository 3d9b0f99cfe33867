#!/usr/bin/env python3
"""Stand-in for the product's back-end server, which cannot be had here.

Written from the calls that Service makes: every request is a form post to the action's
path, every reply a JSON object {"status": bool, "extra": {...}}. State lives in memory.
Sign-in and billing are plain stand-ins: a new account's balance is 0, so the paid calls
refuse; only a line "balance <account> <amount>" on this program's standard input (a test's
own call) sets a balance. Authentication codes are printed on standard output, which stands
in for the text message.

    python3 stubs/server/server.py --port 8080
"""
import argparse
import base64
import json
import os
import random
import secrets
import sys
import threading
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs

with open(os.path.join(os.path.dirname(os.path.abspath(__file__)), "data.json"), encoding="utf-8") as f:
    DATA = json.load(f)

accounts = {}  # account -> {"password": hash, "fields": {...}, "balance": float, "records": [...]}
tokens = {}  # token -> account
codes = {}  # phone number -> last code issued
lock = threading.Lock()


def say(line):
    print(line, flush=True)


def reply(status, **extra):
    return {"status": status, "extra": extra}


def refuse(message):
    return reply(False, message=message)


def register(form, user):
    account = form.get("account", "")
    if not account or account in accounts:
        return refuse("账号已存在" if account else "缺少账号")
    fields = {k: v for k, v in form.items() if k not in ("password", "token")}
    accounts[account] = {"password": form.get("password", ""), "fields": fields, "balance": 0.0, "records": []}
    return reply(True)


def login(form, user):
    account = accounts.get(form.get("account"))
    if account is None or account["password"] != form.get("password"):
        return refuse("账号或密码错误")
    token = secrets.token_hex(16)
    tokens[token] = form["account"]
    return reply(True, token=token)


def auth_code(form, user):
    phone = form.get("phoneNumber", "")
    if not phone:
        return refuse("缺少手机号")
    codes[phone] = "%06d" % random.randrange(1000000)
    say("authCode %s %s" % (phone, codes[phone]))
    return reply(True)


def forget_pass(form, user):
    account = form.get("account")
    if account not in accounts or codes.get(account) is None or codes[account] != form.get("authCode"):
        return refuse("验证码错误")
    accounts[account]["password"] = form.get("passNew", "")
    del codes[account]
    return reply(True)


def update_pass(form, user):
    if accounts[user]["password"] != form.get("old"):
        return refuse("原密码错误")
    accounts[user]["password"] = form.get("new", "")
    return reply(True)


def privilege_info(form, user):
    return reply(True, balance=accounts[user]["balance"], **accounts[user]["fields"])


def client_init_data(form, user):
    a = accounts[user]
    return reply(True, balance=a["balance"], records=a["records"], keywords=DATA["keywords"])


def version_info(form, user):
    return reply(True, version=DATA["version"])


def upload_record(form, user):
    accounts[user]["records"].append({k: v for k, v in form.items() if k != "token"})
    return reply(True)


def paid(compute):
    def call(form, user):
        if accounts[user]["balance"] <= 0:
            return refuse("余额不足")
        return reply(True, extra=compute(form))
    return call


def core_names(form):
    names = [base64.b64decode(n).decode("utf-8") for n in form.get("dn", "").split("@") if n]
    return ", ".join(names)


def core_features(form):
    features = base64.b64decode(form.get("feature", "")).decode("utf-8").split("@@")
    return ", ".join(f for f in features if f)


def std_match(form, user):
    text = form.get("stds_str", "")
    return reply(True, standards=[s for s in DATA["standards"] if s["number"] in text])


def test(form, user):
    length = len(base64.b64decode(form.get("data", "")))
    say("test %d" % length)
    return reply(True, length=length)


# action -> (handler, needs a signed-in user)
ACTIONS = {
    "register": (register, False), "login": (login, False),
    "authCode": (auth_code, False), "authCode2": (auth_code, False),
    "forgetPass": (forget_pass, False), "updatePass": (update_pass, True),
    "privilegeInfo": (privilege_info, True), "clientInitData": (client_init_data, True),
    "versionInfo": (version_info, False), "upLoadRecord": (upload_record, True),
    "coreService": (paid(core_names), True), "coreService2": (paid(core_features), True),
    "v2/std_match": (std_match, False), "test": (test, False),
}


class Handler(BaseHTTPRequestHandler):
    def do_POST(self):
        body = self.rfile.read(int(self.headers.get("Content-Length") or 0)).decode("utf-8")
        form = {k: v[-1] for k, v in parse_qs(body, keep_blank_values=True).items()}
        action = ACTIONS.get(self.path.strip("/"))
        if action is None:
            self.send_error(404)
            return
        handler, needs_user = action
        with lock:
            user = tokens.get(form.get("token"))
            result = refuse("请先登录") if needs_user and user is None else handler(form, user)
        data = json.dumps(result, ensure_ascii=False).encode("utf-8")
        self.send_response(200)
        self.send_header("Content-Type", "application/json; charset=utf-8")
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def log_message(self, *args):
        pass


def read_commands():
    for line in sys.stdin:
        parts = line.split()
        if len(parts) == 3 and parts[0] == "balance" and parts[1] in accounts:
            with lock:
                accounts[parts[1]]["balance"] = float(parts[2])
            say("balance %s %s" % (parts[1], parts[2]))


if __name__ == "__main__":
    parser = argparse.ArgumentParser(description=__doc__.splitlines()[0])
    parser.add_argument("--port", type=int, default=8080)
    port = parser.parse_args().port
    server = ThreadingHTTPServer(("127.0.0.1", port), Handler)
    threading.Thread(target=read_commands, daemon=True).start()
    say("listening on 127.0.0.1:%d" % server.server_address[1])
    server.serve_forever()
