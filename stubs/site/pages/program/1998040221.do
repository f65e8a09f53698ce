<HTML>
<HEAD>
<META http-equiv=Content-Type content="text/html; charset=utf-8">
<TITLE>番組表 | 南関東4競馬場</TITLE>
</HEAD>
<BODY>
<SPAN class=tx-small>1998年4月2日（木）</SPAN>
<UL>
<LI><A href="/race_info/199804022101.do">1R 花見特別</A></LI>
<LI><A href="/result/199804022101.do">1R 結果</A></LI>
<LI><A href="/race_info/199804022102.do">2R 桜花賞</A></LI>
<LI><A href="/result/199804022102.do">2R 結果</A></LI>
</UL>
<A href="/calendar/000000.do">開催カレンダー</A>
</BODY>
</HTML>
