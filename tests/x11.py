#!/usr/bin/python3
"""Test helper: counts the top-level X windows whose title begins with TITLE, or closes the newest
of them as a user would (WM_DELETE_WINDOW).   x11.py count TITLE | x11.py close TITLE"""
import sys
from Xlib import X, display, protocol

d = display.Display()
name, utf8 = d.intern_atom('_NET_WM_NAME'), d.intern_atom('UTF8_STRING')
wins = [w for w in d.screen().root.query_tree().children
        if (w.get_full_property(name, utf8) or protocol.rq.DictWrapper({'value': b''})).value
        .decode('utf-8', 'replace').startswith(sys.argv[2]) and w.get_attributes().map_state == X.IsViewable]
if sys.argv[1] == 'count':
    print(len(wins))
elif wins:
    w = wins[-1]
    w.send_event(protocol.event.ClientMessage(window=w, client_type=d.intern_atom('WM_PROTOCOLS'),
                 data=(32, [d.intern_atom('WM_DELETE_WINDOW'), X.CurrentTime, 0, 0, 0])))
    d.flush()
