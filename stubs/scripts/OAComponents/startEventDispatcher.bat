#!/bin/sh
# Stand-in for startEventDispatcher.bat, which starts the event dispatcher (eventdispatcher.jar) of
# one publisher bus component. modMergeAndSplit.ExecuteDispatcher copies it with the jar and
# eventdispatcher.properties into OAComponents/<publisher>/, fills in the properties and runs it.
# It reads the publisher and its consumers from the properties beside it and logs them to
# eventdispatcher.log there.
cd "$(dirname "$0")" || exit 1
publisher=$(sed -n 's/^publisher=//p' eventdispatcher.properties)
consumers=$(sed -n 's/^consumers=//p' eventdispatcher.properties)
if [ ! -f eventdispatcher.jar ]; then
    echo "startEventDispatcher: eventdispatcher.jar is missing" >&2
    exit 1
fi
case "$publisher;$consumers" in
    *'<'*|';'*|*';') echo "startEventDispatcher: publisher or consumers not filled in" >&2; exit 1 ;;
esac
echo "$(date '+%Y-%m-%d %H:%M:%S') Event dispatcher started: events of $publisher go to $consumers" | tee -a eventdispatcher.log
