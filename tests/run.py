#!/usr/bin/env python3
"""Runs every built test assembly (tests/*.Tests/bin/Debug/net48/*.Tests.dll) under Mono with the
xunit console runner's JSON reporter and counts the results from its event lines. Mono can hang
while it unloads a test AppDomain that started timer threads, after all tests have reported: once
every test collection has finished and the runner stays quiet, it is stopped. A test that starts and
never reports (a crash) counts as failed. Mono's native graphics library can abort the runner now
and then (a native crash report, Mono's report of a hung process, or a report of a corrupted heap,
in its output, no exit): the runner is then stopped and the assembly run again (three runs at most).
Each run starts with the
runner's folder (the tests' start-up folder, where the programs write their files) as the package
left it, and with a folder of its own as its home and temporary folder (HOME, TMPDIR): the file
dialogs that tests answer open there, as Mono's file dialog keeps its last folder in the home, and
that dialog can deadlock when Open is pressed while it still draws thumbnails of images in its
folder. Prints "N passed, N failed"; exits 1 on any failure."""
import glob, json, os, shutil, subprocess, sys, tempfile, time

RUNNER = glob.glob(os.path.expanduser('~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe'))[0]
HERE = os.path.dirname(RUNNER)
only = sys.argv[1:]
passed = failed = 0
for dll in sorted(glob.glob('tests/*.Tests/bin/Debug/net48/*.Tests.dll')):
    name = os.path.basename(dll)[:-4]
    if only and not any(o in dll for o in only):
        continue
    print('== ' + name, flush=True)
    for attempt in (1, 2, 3):
        for left in glob.glob(os.path.join(HERE, '*')):
            if not os.path.basename(left).startswith('xunit.'):
                shutil.rmtree(left) if os.path.isdir(left) else os.remove(left)
        out = open(os.path.join(tempfile.gettempdir(), 'xunit-%s-%d.json' % (name, os.getpid())), 'w+')
        tmp = tempfile.mkdtemp()
        p = subprocess.Popen(['mono', RUNNER, dll, '-noshadow', '-nologo', '-parallel', 'none', '-json'],
                             stdout=out, stderr=subprocess.STDOUT, env=dict(os.environ, HOME=tmp, TMPDIR=tmp))
        start = last = time.time(); size = 0; crashed = False
        while p.poll() is None:
            time.sleep(1)
            now = time.time()
            if os.path.getsize(out.name) != size:
                size, last = os.path.getsize(out.name), now
            text = open(out.name, errors='replace').read()
            done = text.count('"testCollectionStarting"') and \
                text.count('"testCollectionStarting"') == text.count('"testCollectionFinished"')
            crashed = any(m in text for m in ('Native Crash Reporting', 'Mono process hang detected', 'double free or corruption', 'corrupted double-linked list'))
            if ((done or crashed) and now - last > 15) or now - start > 900:
                p.kill()
        p.wait()
        shutil.rmtree(tmp, ignore_errors=True)
        if not crashed:
            break
        print('  the runner crashed in native code; running the assembly again', flush=True)
    ev = {'testStarting': 0, 'testPassed': 0, 'testFailed': 0, 'testSkipped': 0}
    for line in open(out.name, errors='replace'):
        line = line.strip().lstrip('\ufeff')
        try:
            m = json.loads(line)
        except ValueError:
            if line:
                print('  ' + line[:300])
            continue
        kind = m.get('message')
        if kind in ev:
            ev[kind] += 1
        if kind == 'testStarting':
            current = m.get('testName')
        if kind == 'testFailed':
            print('  [FAIL] %s\n    %s' % (current, (m.get('errorMessages') or '')[:2000]))
            st = m.get('stackTraces') or ''
            st = '\n'.join(st) if isinstance(st, list) else st
            print('    ' + st[:3000].replace('\n', '\n    '))
    lost = ev['testStarting'] - ev['testPassed'] - ev['testFailed'] - ev['testSkipped']
    f = ev['testFailed'] + lost + (1 if ev['testStarting'] == 0 else 0)
    print('   %s: %d passed, %d failed%s' % (name, ev['testPassed'], f, ' (%d never reported)' % lost if lost else ''), flush=True)
    passed += ev['testPassed']; failed += f
print('%d passed, %d failed' % (passed, failed))
sys.exit(1 if failed else 0)
