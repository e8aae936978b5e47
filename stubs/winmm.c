/* winmm.DLL の代わり: Windows の MIDI 出力 (winmm.DLL と MIDI 機器) はここに無いので、
   プログラムが使う midiOutOpen, midiOutShortMsg, midiOutClose だけを持ち、
   送られた MIDI メッセージを一つ一行、標準エラーに書く (鳴る代わりに見える)。
   書き方は「MIDI 状態(16進) ノート 強さ」: 例 "MIDI 90 60 96" はド (60) のノートオン、強さ 96。
   src/Syvolio.vbproj がビルドの時に libwinmm.so にし、app.config の dllmap で winmm.DLL に当てる。 */
#include <stdio.h>

int midiOutOpen(int *phmo, int uDeviceID, unsigned dwCallback, unsigned dwInstance, int dwFlags)
{
    *phmo = 1;
    return 0;
}

int midiOutShortMsg(int hmidiout, unsigned dwMsg)
{
    fprintf(stderr, "MIDI %02X %u %u\n", dwMsg & 0xFF, (dwMsg >> 8) & 0xFF, (dwMsg >> 16) & 0xFF);
    return 0;
}

int midiOutClose(int hmidiout)
{
    return 0;
}
