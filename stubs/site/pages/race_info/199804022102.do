<HTML>
<HEAD>
<META http-equiv=Content-Type content="text/html; charset=utf-8">
<TITLE>出走表 | 南関東4競馬場</TITLE>
</HEAD>
<BODY>
<SPAN class=tx-small>1998年4月2日（木）</SPAN>
<SPAN class="tx-mid tx-bold tx-gray01">第1回　川崎　2日目</SPAN>
<H2><SPAN class=race-name>桜花賞</SPAN></H2>
<SPAN class=tx-gray01>本賞金　1着1,000,000円　2着400,000円　3着250,000円　4着150,000円　5着100,000円</SPAN>
<TABLE class=tb01 summary=簡易出走表>
<TR class=bg-gray>
<TH>枠</TH><TH>馬番</TH><TH>馬名</TH><TH>性齢</TH><TH>負担</TH><TH>騎手</TH><TH>調教師</TH><TH>体重</TH><TH>オッズ</TH>
</TR>
<TR class=tr01>
<TD class=waku1 rowSpan=1>1</TD>
<TD class=ta-c>1</TD>
<TD><A href="/uma_info/2001001.do">アカツキ</A></TD>
<TD>牝3<BR>鹿毛</TD>
<TD>55.0</TD>
<TD><A href="/kis_info/020001.do">▲[船]鈴木次郎</A></TD>
<TD>小林</TD>
<TD>462</TD>
<TD>2.7</TD>
</TR>
<TR class=tr00>
<TD class=waku2 rowSpan=1>2</TD>
<TD class=ta-c>2</TD>
<TD><A href="/uma_info/2001003.do">ミドリヤマ</A></TD>
<TD>牝4<BR>鹿毛</TD>
<TD>55.0</TD>
<TD><A href="/kis_info/020002.do">[船]高橋三郎</A></TD>
<TD>小林</TD>
<TD>466</TD>
<TD>4.4</TD>
</TR>
<TR class=tr01>
<TD class=waku3 rowSpan=1>3</TD>
<TD class=ta-c>取消</TD>
<TD><A href="/uma_info/2001005.do">クロフネ</A></TD>
<TD>牝5<BR>鹿毛</TD>
<TD>55.0</TD>
<TD><A href="/kis_info/030001.do">[大]田中四郎</A></TD>
<TD>小林</TD>
<TD>470</TD>
<TD>6.1</TD>
</TR>
<TR class=tr00>
<TD class=waku4 rowSpan=1>4</TD>
<TD class=ta-c>4</TD>
<TD><A href="/uma_info/2001007.do">ソヨカゼ</A></TD>
<TD>牡5<BR>鹿毛</TD>
<TD>55.0</TD>
<TD><A href="/kis_info/030002.do">▲[大]伊藤五郎</A></TD>
<TD>小林</TD>
<TD>474</TD>
<TD>7.8</TD>
</TR>
<TR class=tr01>
<TD class=waku5 rowSpan=1>5</TD>
<TD class=ta-c>5</TD>
<TD><A href="/uma_info/2001009.do">カゲロウ</A></TD>
<TD>牡3<BR>鹿毛</TD>
<TD>55.0</TD>
<TD><A href="/kis_info/040001.do">[川]渡辺六郎</A></TD>
<TD>小林</TD>
<TD>478</TD>
<TD>9.5</TD>
</TR>
<TR class=tr00>
<TD class=waku6 rowSpan=1>6</TD>
<TD class=ta-c>6</TD>
<TD><A href="/uma_info/2001011.do">ユキミチ</A></TD>
<TD>牡4<BR>鹿毛</TD>
<TD>55.0</TD>
<TD><A href="/kis_info/040002.do">[川]中村七郎</A></TD>
<TD>小林</TD>
<TD>482</TD>
<TD>11.2</TD>
</TR>
<TR class=tr01>
<TD class=waku7 rowSpan=2>7</TD>
<TD class=ta-c>7</TD>
<TD><A href="/uma_info/2001013.do">ハルカゼ</A></TD>
<TD>セ6<BR>鹿毛</TD>
<TD>55.0</TD>
<TD><A href="/kis_info/010001.do">▲[浦]山田太郎</A></TD>
<TD>小林</TD>
<TD>486</TD>
<TD>12.9</TD>
</TR>
<TR class=tr00>
<TD class=ta-c>8</TD>
<TD><A href="/uma_info/2001015.do">アキバレ</A></TD>
<TD>牡6<BR>鹿毛</TD>
<TD>55.0</TD>
<TD><A href="/kis_info/010002.do">[浦]佐藤一郎</A></TD>
<TD>小林</TD>
<TD>490</TD>
<TD>14.6</TD>
</TR>
</TABLE>
</BODY>
</HTML>
