#!/usr/bin/env python3
"""Stand-in installer helper: writes one value into Mono's file registry (MONO_REGISTRY_PATH).

Usage: regset.py REGISTRY_DIR 'HKEY_LOCAL_MACHINE\\SOFTWARE\\...' NAME VALUE [string|int]
Mono keeps each key as a folder (lower-case names) holding values.xml.
"""
import os, sys
from xml.sax.saxutils import escape, quoteattr
import xml.etree.ElementTree as ET

root, key, name, value = sys.argv[1:5]
kind = sys.argv[5] if len(sys.argv) > 5 else "string"
hive, _, rest = key.partition("\\")
store = {"HKEY_LOCAL_MACHINE": "LocalMachine", "HKLM": "LocalMachine",
         "HKEY_CURRENT_USER": "CurrentUser", "HKCU": "CurrentUser"}[hive.upper()]
folder = os.path.join(root, store, *[p.lower() for p in rest.split("\\") if p])
os.makedirs(folder, exist_ok=True)
path = os.path.join(folder, "values.xml")
values = {}
if os.path.exists(path):
    for v in ET.parse(path).getroot():
        values[v.get("name")] = (v.get("type"), v.text or "")
values[name] = (kind, value)
with open(path, "w", encoding="utf-8") as f:
    f.write("<values>\n")
    for n, (t, v) in values.items():
        f.write(f"<value name={quoteattr(n)}\ntype={quoteattr(t)}>{escape(v)}</value>\n")
    f.write("</values>\n")
