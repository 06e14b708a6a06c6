#!/bin/sh
# Stand-in for RunServer.bat, the Java server that brineTro starts from its own folder
# (modStart.ExecuteJavaServer; modMergeAndSplit with one argument per section). Each argument is
# "<product>;<dsn>;<user>;<password>;<ldbp>". It prints its start lines and
# "Press Enter key to stop Java Server......", and stops when it reads a line and then "y"
# (frmConsole StopJavaServer). It logs to log/JavaServer/<yyyyMd>/JavaServerLog.log in its
# working directory, the file the console writes the server's errors to.
log_dir="log/JavaServer/$(date +%Y%-m%-d)"
mkdir -p "$log_dir"
say() {
    echo "$1"
    echo "$(date '+%Y-%m-%d %H:%M:%S') $1" >> "$log_dir/JavaServerLog.log"
}
if [ $# -eq 0 ]; then
    echo "RunServer: no configuration given" | tee -a "$log_dir/JavaServerLog.log" >&2
    exit 1
fi
say "Java Server starting..."
for config in "$@"; do
    IFS=';' read -r product dsn user password ldbp <<END
$config
END
    say "Serving product $product from data source $dsn as user $user (database platform $ldbp)"
done
say "Java Server started"
echo "Press Enter key to stop Java Server......"
while read -r line; do
    echo "Stop the Java Server (y/n)?"
    read -r answer || break
    if [ "$answer" = y ] || [ "$answer" = Y ]; then
        say "Java Server stopped"
        exit 0
    fi
    echo "Press Enter key to stop Java Server......"
done
say "Java Server ended: its input was closed"
