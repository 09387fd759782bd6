#!/usr/bin/env python3
"""Stand-in for the data folder of the host program (WDP), which is not rebuilt here.

Writes stubs/WDP: the symbol folder with two user tables (US with US_DATA.DAT, EU with the language
file EU_DATA_ENG.DAT and a template), the host's original table Sym (skipped by the scan) and
Sym_SGTemplate.DAT, and the project folder with two projects. The sheets follow the layout of
module Symbol: symbol nr at column x, rows y.. of block (Symbol.SetSymbolMatrix).
"""
import os, struct, zlib

ROOT = os.path.join(os.path.dirname(os.path.abspath(__file__)), "WDP")
MAX = 1379
BLOCK_ROWS, COLUMNS = 5, 72
BACKGROUND = (0xF5, 0xF5, 0xF5, 255)          # WhiteSmoke, FarbenHex(138)

def matrix():
    bounds = [0, 8, 24, 28, 588, 596, 604, MAX + 1]
    m, block = {}, 0
    for a, b in zip(bounds, bounds[1:]):
        for nr in range(a, b):
            if nr > a and (nr - a) % 24 == 0:
                block += 1
            m[nr] = ((nr - a) % 24, block * BLOCK_ROWS)
        block += 1
    return m

M = matrix()
ROWS = M[MAX][1] + BLOCK_ROWS

def png(path, w, h, pix):
    raw = b"".join(b"\x00" + bytes(pix[y * w * 4:(y + 1) * w * 4]) for y in range(h))
    def chunk(t, d):
        return struct.pack(">I", len(d)) + t + d + struct.pack(">I", zlib.crc32(t + d) & 0xffffffff)
    with open(path, "wb") as f:
        f.write(b"\x89PNG\r\n\x1a\n" + chunk(b"IHDR", struct.pack(">IIBBBBB", w, h, 8, 6, 0, 0, 0))
                + chunk(b"IDAT", zlib.compress(raw, 9)) + chunk(b"IEND", b""))

def sheets(folder, cc, used):
    for s in (12, 16, 20, 24, 28):
        w, h = COLUMNS * (s + 1) + 1, ROWS * (s + 1) + 1
        pix = bytearray(BACKGROUND) * (w * h)
        for nr in used:
            x, y = M[nr]
            colour = ((nr * 53) % 200, (nr * 97) % 200, (nr * 31) % 200, 255)
            for layer in (0, 1):
                left, top = x * (s + 1) + 1, (y + layer) * (s + 1) + 1
                for row in range(top + 2, top + s - 2):
                    pix[(row * w + left + 2) * 4:(row * w + left + s - 2) * 4] = bytearray(colour) * (s - 4)
        png(os.path.join(folder, "%s%d_v11.PNG" % (cc, s)), w, h, pix)

def table(cc, dat_name, description, slots, used_names, template=None):
    folder = os.path.join(ROOT, "Symbole", cc)
    os.makedirs(folder, exist_ok=True)
    lines = ["#Beschreibung|" + description]
    for nr, state in slots:
        if nr in used_names:
            lines.append("Gleisbild|1|%04d|%s|0|0|%d" % (nr, used_names[nr], state))
        else:
            lines.append("freie Symbole|-13|%04d|(frei) Symbol|1|0|%d" % (nr, state))
    with open(os.path.join(folder, dat_name), "w", encoding="cp1252", newline="\r\n") as f:
        f.write("\n".join(lines) + "\n")
    sheets(folder, cc, used_names)
    if template:
        with open(os.path.join(folder, cc + "_SGTemplate.DAT"), "w", encoding="utf-8") as f:
            f.write(template)

def slots():
    s = [(nr, 0) for nr in range(364, 380)] + [(nr, 1) for nr in range(380, 390)]
    s += [(nr, 2) for nr in range(390, 396)] + [(nr, 3) for nr in range(396, 400)]
    s += [(nr, 5) for nr in range(400, 404)] + [(nr, 6) for nr in range(404, 408)]
    s += [(nr, 7) for nr in range(408, 412)] + [(nr, 100) for nr in range(588, 596)]
    return s

TEMPLATE = """<?xml version="1.0"?>
<SymbolGroups maxID="4">
  <Group Name="Symbolgruppen" GroupSymNr="-14" Toolbar="1" ID="1">
    <Group Name="Gleise" GroupSymNr="-20" ID="2">
      <SymbolGroup Name="Weiche links" Info="Stand-in" DimensionX="3" DimensionY="2" ID="3">
        <Main>
          <Element x="1" y="1">0364</Element><Element x="2" y="1">0365</Element><Element x="3" y="1">-1</Element>
          <Element x="1" y="2">-2</Element><Element x="2" y="2" CarNo="1">0300</Element><Element x="3" y="2">4010</Element>
        </Main>
        <Variant Rotate="90">
          <Element x="2" y="1">0364</Element><Element x="2" y="2">0365</Element><Element x="2" y="3">-1</Element>
          <Element x="1" y="1">-2</Element><Element x="1" y="2">-1</Element><Element x="1" y="3">4010</Element>
        </Variant>
      </SymbolGroup>
    </Group>
  </Group>
</SymbolGroups>
"""

def project(name, cc, numbers):
    folder = os.path.join(ROOT, "Projekte", name)
    os.makedirs(folder, exist_ok=True)
    with open(os.path.join(folder, "Projekt.xml"), "w", encoding="utf-8") as f:
        f.write('<?xml version="1.0" encoding="utf-8"?>\n<Daten>\n'
                '  <Abschnitt Name="PROGRAMM"><Eintrag Name="SymboleV11" Wert="%s" /></Abschnitt>\n'
                '  <Abschnitt Name="SysInfo"><Eintrag Name="Projekt" Wert="%s" /></Abschnitt>\n</Daten>\n' % (cc, name))
    with open(os.path.join(folder, "GPLAN.DAT"), "w", encoding="cp1252", newline="\r\n") as f:
        f.write("\n".join("%d|%d|%d|0|%d" % (i, i % 10, i // 10, nr) for i, nr in enumerate(numbers)) + "\n")

if __name__ == "__main__":
    used = {364: "Gleis gerade", 365: "Gleis Bogen", 366: "Prellbock", 380: "Melder", 390: "Signal"}
    table("US", "US_DATA.DAT", "Stand-in US", slots(), used)
    table("EU", "EU_DATA_ENG.DAT", "Stand-in EU", slots(), {364: "Straight", 365: "Curve"}, TEMPLATE)
    table("Sym", "Sym_DATA.DAT", "Original", slots()[:4], {364: "Original"})
    with open(os.path.join(ROOT, "Symbole", "Sym_SGTemplate.DAT"), "w", encoding="utf-8") as f:
        f.write('<?xml version="1.0"?>\n<SymbolGroups maxID="500">\n  <Group Name="Symbolgruppen" GroupSymNr="-14" Toolbar="1" ID="1" />\n</SymbolGroups>\n')
    project("Anlage1", "US", [364, 365, 365, 370, 1400])
    project("Anlage2", "EU", [364, 20])
