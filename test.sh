#!/bin/bash
# Builds, serves the site on a spare port, runs the tests against it, stops the site and exits
# with the tests' status.
cd "$(dirname "$0")"
export PORT=${PORT:-8280} SRC=$PWD/src
set -m
./serve.sh > serve.log 2>&1 &
trap "kill -- -$!" EXIT
until curl -sf "http://127.0.0.1:$PORT/ViewTour.aspx" > /dev/null; do
    [ $SECONDS -lt 300 ] && kill -0 $! 2> /dev/null || { cat serve.log; exit 1; }
    sleep 1
done
dotnet test tests
