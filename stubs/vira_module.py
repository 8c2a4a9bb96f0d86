#!/usr/bin/env python3
# STAND-IN for the ViRA vibration-analysis module (the real hardware on a serial
# port). Not the product's firmware: it speaks the serial protocol that ViRAGUI
# (FormMain.Serial.vb SerialHandler, FormMain.ConfigurationAndUpdates.vb
# readModuleConfiguration) expects, over a pseudo-terminal, so the program can be
# run and tested without the module.
#
# Usage: python3 stubs/vira_module.py LINKPATH     (e.g. /dev/ttyUSB0)
# LINKPATH becomes a symlink to the pty slave. SIGUSR1 = "reboot" (the port
# vanishes for ~2 s and comes back), SIGTERM/SIGINT = quit (link removed).
import math, os, random, select, signal, sys, time, tty

SAMPLE_RATE = 1000
NBINS = 512
STEP = SAMPLE_RATE / 1024.0          # Hz per bin; bin i is (i + 1) * STEP Hz
FW_VERSION = "1.5.0"
SILENCE = 0.05                       # a command ends after 50 ms without input

link = sys.argv[1] if len(sys.argv) > 1 else "/dev/ttyUSB0"
stop = False
reboot = False
start_time = time.time()
frames = 0
models = {}
current = 0
gmax = gmin = None                   # g-meter extremes [x, y, z] in mg
vib_sum, vib_cnt, vib_max = [0] * 4, 0, [0] * 4


def log(msg):
    sys.stderr.write("vira_module: %s\n" % msg)
    sys.stderr.flush()


def model():
    if current not in models:
        models[current] = {
            "MODEL_NAME": "Modell %d" % current, "MAIN_RATIO": "9.0", "TAIL_RATIO": "4.5",
            "HEAD_RANGE": "1500-2100", "ACC_SCALE": "16", "GY_SCALE": "2000",
            "RPM_MAX": "30000", "ALARM": "1/2/3/4", "SENS": "ACC", "USE_AXIS": "Z",
            "HEADLEV": "C150", "TAILLEV": "C100", "ENGINELEV": "C080", "MISCLEV": "B100",
            "IDLELEV": "B050", "MEAN": "10", "rmsALARM": "0",
            "EMU": "GAM (General Air Module)", "USE_DI": "0"}
    return models[current]


def num(text, default):
    try:
        return float(str(text).replace(",", "."))
    except ValueError:
        return default


def head_range(m):
    lo, _, hi = m["HEAD_RANGE"].partition("-")
    return int(num(lo, 1500)), int(num(hi, 2100))


def level_num(s):
    # a level such as "B120" is the magnitude 120 * 10^1
    return int(num(s[1:], 0) * 10 ** (ord(s[0]) - 65)) if len(s) > 1 else 0


def vib(n):
    # a magnitude as level: a capital letter for the power of ten and 0..250 (1200 -> B120)
    k = 0
    while n > 250:
        n, k = n / 10.0, k + 1
    return "%s%03d" % (chr(65 + k), int(n))


def gforce(g):
    return "%d/%d/%d[mg]" % tuple(g) if g else "0/0/0[mg]"


def conf_lines():
    m = model()
    lo, hi = head_range(m)
    main, tail = num(m["MAIN_RATIO"], 9.0), num(m["TAIL_RATIO"], 4.5)
    return ["[OK]", "LIC=1/1/1/1", "ViRA_VERSION=" + FW_VERSION,
            "SAMPLE_RATE_HZ=%d" % SAMPLE_RATE, "TEST_MODE=0", "APPLY_WINDOW=1",
            "PEAK_SMOOTHING=0", "HOLD_MODE=0", "MODEL=%d" % current,
            "MODEL_NAME=" + m["MODEL_NAME"], "MAIN_RATIO=" + m["MAIN_RATIO"],
            "TAIL_RATIO=" + m["TAIL_RATIO"], "HEAD_RANGE=%d-%d" % (lo, hi),
            "TAIL_RANGE=%d-%d" % (lo * tail, hi * tail),
            "ENGINE_RANGE=%d-%d" % (lo * main, hi * main),
            "ACC_SCALE=" + m["ACC_SCALE"], "GY_SCALE=" + m["GY_SCALE"],
            "RPM_MAX=" + m["RPM_MAX"], "ALARM=" + m["ALARM"], "SENS=" + m["SENS"],
            "USE_AXIS=" + m["USE_AXIS"], "HEADLEV>" + m["HEADLEV"],
            "TAILLEV>" + m["TAILLEV"], "ENGINELEV>" + m["ENGINELEV"],
            "MISCLEV>" + m["MISCLEV"], "IDLELEV<" + m["IDLELEV"], "MEAN=" + m["MEAN"],
            "rmsALARM=" + m["rmsALARM"], "EMU=" + m["EMU"], "USE_RELOAD=0",
            "USE_DI=" + m["USE_DI"], "MAX_GFORCE_LST=" + gforce(gmax),
            "MIN_GFORCE_LST=" + gforce(gmin), "[CONF_END]", "[DONE]"]


def peak_at(mags, freq, width=0.08):
    """Strongest bin near freq: (frequency Hz, magnitude, bin), or zeros."""
    p = freq / STEP - 1
    if freq <= 0 or p < 0 or p > NBINS - 1:
        return 0.0, 0, -1
    r = max(2, int(p * width))
    lo, hi = max(0, int(p) - r), min(NBINS - 1, int(p) + r + 1)
    i = max(range(lo, hi + 1), key=lambda k: mags[k])
    return (i + 1) * STEP, mags[i], i


def frame_lines():
    global frames, gmax, gmin, vib_cnt
    m = model()
    lo, hi = head_range(m)
    main, tail = num(m["MAIN_RATIO"], 9.0), num(m["TAIL_RATIO"], 4.5)
    t = time.time() - start_time
    head = (lo + hi) / 2.0 / 60.0 * (1 + 0.01 * math.sin(t / 3))
    amp = random.uniform(0.9, 1.1)
    mags = [random.randint(150, 450) for _ in range(NBINS)]
    for f, a in ((head, 12000), (2 * head, 6000), (3 * head, 3000),
                 (head * tail, 8000), (head * main, 5000)):
        p = f / STEP - 1
        for i in range(max(0, int(p) - 3), min(NBINS, int(p) + 5)):
            mags[i] += int(a * amp * math.exp(-((i - p) / 0.8) ** 2))
    # what the module reads back out of its spectrum
    found = [peak_at(mags, f) for f in (head, head * tail, head * main)]
    masked = list(mags)
    for _, _, b in found + [peak_at(mags, 2 * head), peak_at(mags, 3 * head)]:
        if b >= 0:
            masked[max(0, b - 3):b + 4] = [0] * len(masked[max(0, b - 3):b + 4])
    mi = max(range(NBINS), key=lambda k: masked[k])
    found.append(((mi + 1) * STEP, masked[mi], mi))
    lev = [min(1.0, f[1] / 20000.0) for f in found]
    levels = [int(f[1]) for f in found]
    vib_cnt += 1
    for k in range(4):
        vib_sum[k] += levels[k]
        vib_max[k] = max(vib_max[k], levels[k])
    rms = math.sqrt(sum(x * x for x in mags) / float(NBINS))
    alarm = num(m["rmsALARM"], 0)
    # g-meter: gravity on z plus vibration proportional to the RMS
    g = [random.gauss(0, rms / 10), random.gauss(0, rms / 10), 1000 + random.gauss(0, rms / 10)]
    gmax = [max(a, b) for a, b in zip(gmax, g)] if gmax else [int(x) for x in g]
    gmin = [min(a, b) for a, b in zip(gmin, g)] if gmin else [int(x) for x in g]
    gmax, gmin = [int(x) for x in gmax], [int(x) for x in gmin]
    frames += 1
    return (["[OK]", "[FFT_START]", repr(STEP), "%.1f" % (23.5 + 0.5 * math.sin(t / 60))]
            + [str(x) for x in mags]
            + ["LEV:" + "/".join("%.3f" % x for x in lev),
               "VIB:" + "/".join(vib(n) for n in levels),
               "VIBAVG:" + "/".join(vib(int(round(s / float(vib_cnt)))) for s in vib_sum),
               "VIBMAX:" + "/".join(vib(n) for n in vib_max),
               "RPM: " + "/".join("%d" % round(f[0] * 60) for f in found),
               "RUN:" + ("YES" if levels[0] >= level_num(m["IDLELEV"]) else "NO"),
               "MAX_GFORCE_LST:" + gforce(gmax), "MIN_GFORCE_LST:" + gforce(gmin),
               "RMSALERT:" + str(alarm > 0 and rms > alarm),
               "RMS:%d" % round(rms * 100), "[FFT_END]"])


SETTINGS = {"modelname": "MODEL_NAME", "main": "MAIN_RATIO", "tail": "TAIL_RATIO",
            "rmsAlarm": "rmsALARM", "mainlev": "HEADLEV", "taillev": "TAILLEV",
            "enginelev": "ENGINELEV", "misclev": "MISCLEV", "idlelev": "IDLELEV",
            "sens": "SENS", "acc_scale": "ACC_SCALE", "gy_scale": "GY_SCALE",
            "use_axis": "USE_AXIS", "rpm_max": "RPM_MAX", "emu": "EMU", "mean": "MEAN",
            "use_di": "USE_DI"}
ALARMS = ["alarmhead", "alarmtail", "alarmengine", "alarmmisc"]


def handle(cmd):
    global current, gmax, gmin, vib_sum, vib_cnt, vib_max
    log("command %r" % cmd)
    key, eq, val = cmd.partition("=")
    m = model()
    if cmd == "conf":
        return conf_lines()
    if cmd == "@":
        return frame_lines()
    if key == "model" and eq:
        current = int(num(val, current))
        model()
    elif key in SETTINGS and eq:
        m[SETTINGS[key]] = val
    elif key in ("minrpm", "maxrpm") and eq:
        lo, hi = head_range(m)
        lo, hi = (int(num(val, lo)), hi) if key == "minrpm" else (lo, int(num(val, hi)))
        m["HEAD_RANGE"] = "%d-%d" % (lo, hi)
    elif key in ALARMS and eq:
        tones = m["ALARM"].split("/")
        tones[ALARMS.index(key)] = val
        m["ALARM"] = "/".join(tones)
    elif key == "testalarm":
        log("playing alarm tone %s" % val)
    elif cmd == "resetgforce":
        gmax = gmin = None
    elif cmd == "resetavg":
        vib_sum, vib_cnt = [0] * 4, 0
    elif cmd == "resetmax":
        vib_max = [0] * 4
    elif cmd == "modstat":
        return ["FW_VERSION=" + FW_VERSION, "SERIAL=VIRA-0000123",
                "UPTIME_S=%d" % (time.time() - start_time),
                "TEMPERATURE=%.1f" % (23.5 + 0.5 * math.sin((time.time() - start_time) / 60)),
                "MODEL=%d" % current, "FRAMES=%d" % frames, "[DONE]"]
    elif key == "setbaud" and eq:
        baud, slash, pin = val.partition("/")
        return ["OK", "OKsetbaud " + baud] + (["OKsetPIN"] if slash else []) + ["[DONE]"]
    elif key == "options" and eq:
        return ["[Invalid License]", "[DONE]"]
    return ["[DONE]"]


def open_port():
    master, slave = os.openpty()
    tty.setraw(slave)
    os.set_blocking(master, False)
    d = os.path.dirname(link)
    if d:
        os.makedirs(d, exist_ok=True)
    tmp = link + ".new"
    if os.path.lexists(tmp):
        os.unlink(tmp)
    os.symlink(os.ttyname(slave), tmp)
    os.replace(tmp, link)
    log("port %s -> %s" % (link, os.ttyname(slave)))
    return master, slave


def close_port(master, slave):
    try:
        if os.readlink(link) == os.ttyname(slave):
            os.unlink(link)
    except OSError:
        pass
    os.close(master)
    os.close(slave)


def send(master, lines):
    data = "".join(x + "\n" for x in lines).encode()
    deadline = time.monotonic() + 2
    while data and time.monotonic() < deadline and not stop:
        if select.select([], [master], [], 0.1)[1]:
            try:
                data = data[os.write(master, data):]
            except (BlockingIOError, OSError):
                time.sleep(0.01)


def on_signal(sig, _frame):
    global stop, reboot
    if sig == signal.SIGUSR1:
        reboot = True
    else:
        stop = True


def main():
    global reboot
    for s in (signal.SIGTERM, signal.SIGINT, signal.SIGUSR1):
        signal.signal(s, on_signal)
    master, slave = open_port()
    buf, last = b"", 0.0
    while not stop:
        if reboot:
            reboot = False
            log("reboot")
            close_port(master, slave)
            end = time.monotonic() + 2
            while time.monotonic() < end and not stop:
                time.sleep(0.05)
            if stop:
                return
            master, slave = open_port()
            buf = b""
            continue
        try:
            ready = select.select([master], [], [], 0.01)[0]
        except InterruptedError:
            continue
        if ready:
            try:
                buf += os.read(master, 4096)
                last = time.monotonic()
            except (BlockingIOError, OSError):
                pass
        elif buf and time.monotonic() - last >= SILENCE:
            for cmd in buf.decode("latin-1").replace("\r", "\n").split("\n"):
                if cmd.strip():
                    send(master, handle(cmd.strip()))
            buf = b""
    close_port(master, slave)


if __name__ == "__main__":
    try:
        main()
    finally:
        log("stopped")
