# Sourced by start.sh and test.sh: starts what the program needs when it is not running yet —
# PostgreSQL with the databases (src/DB/setup.sh), CUPS with the cups-pdf printer "PDF", and Xvfb
# and the window manager openbox (Mono needs one to maximize windows) when there is no DISPLAY.
bash "$(dirname "${BASH_SOURCE[0]}")/../src/DB/setup.sh"
# lpstat -r answers 0 whether the scheduler runs or not: its words tell.
if ! LC_ALL=C lpstat -r 2>/dev/null | grep -q "is running"; then
  (cupsd || /usr/sbin/cupsd) >/dev/null 2>&1
  for i in $(seq 1 20); do LC_ALL=C lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.5; done
fi
if ! lpstat -p PDF >/dev/null 2>&1; then
  lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
  lpoptions -d PDF >/dev/null
fi
# cups-pdf makes its output folder (Out ${HOME}/PDF) only when its first job ends; the tests poll it before.
mkdir -p ~/PDF
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  pgrep -f "Xvfb :99" >/dev/null || { rm -f /tmp/.X99-lock /tmp/.X11-unix/X99; Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 & sleep 1; openbox >/dev/null 2>&1 & }
fi
# Help.ShowHelp under Mono runs $MONO_HELP_VIEWER with the file: xdg-open hands it to the desktop.
export LANG=ja_JP.UTF-8 MONO_IOMAP=all MONO_HELP_VIEWER=xdg-open
