# 実行環境 (. ./env.sh で読み込む): README の起動とテスト、.ci/run が使う。
# パスの \ を Mono に通し、システムのコードページを Shift-JIS にする (FileOpen/PrintLine で書いて
# shift-jis で読むため)。ロケールが無ければ作る (localedef は警告を出して 1 で終わるが、作られる)。
export MONO_IOMAP=all
locale -a 2>/dev/null | grep -qi '^ja_JP\.sjis$' || localedef -f SHIFT_JIS -i ja_JP ja_JP.SJIS 2>/dev/null || true
export LANG=ja_JP.SJIS
export DOTNET_CLI_UI_LANGUAGE=en
