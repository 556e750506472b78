#!/bin/sh
# Starts one program from the shared output folder, with that folder as working directory and on PATH
# (the programs start each other by bare file name) and MONO_IOMAP=all (their paths use "\").
#   ./run.sh launcher | editor | viewer
cd "$(dirname "$0")/out" || exit 1
case "$1" in
  editor) exe=DFeaIn.exe ;;
  viewer) exe=Fea_Res.exe ;;
  *) exe=FEASlope.exe ;;
esac
PATH="$PWD:$PATH" MONO_IOMAP=all exec mono "$exe"
