<HTML>
<HEAD>
<META http-equiv=Content-Type content="text/html; charset=utf-8">
<TITLE>レース結果 | 南関東4競馬場</TITLE>
</HEAD>
<BODY>
<SPAN class=tx-small>1998年4月1日（水）</SPAN>
<SPAN class="tx-mid tx-bold tx-gray01">第1回　大井　1日目</SPAN>
<H2><SPAN class=race-name>春風特別</SPAN></H2>
<SPAN class=tx-gray01>本賞金　1着1,000,000円　2着400,000円　3着250,000円　4着150,000円　5着100,000円</SPAN>
<TABLE class=tb01 summary=レース結果>
<TR class=bg-gray>
<TH>着</TH><TH>枠</TH><TH>馬番</TH><TH>馬名</TH><TH>性齢</TH><TH>負担</TH><TH>調教師</TH><TH>体重</TH><TH>騎手</TH><TH>タイム</TH><TH>着差</TH><TH>上り</TH><TH>コーナー</TH><TH>人気</TH><TH>オッズ</TH>
</TR>
<TR class=tr01>
<TD>1</TD>
<TD>3</TD>
<TD>3</TD>
<TD><A href="/uma_info/2001002.do">キンイロ</A></TD>
<TD>牝4</TD>
<TD>55.0</TD>
<TD>小林</TD>
<TD>464</TD>
<TD><A href="/kis_info/020002.do">[船]高橋三郎</A></TD>
<TD>1:41.1</TD>
<TD></TD>
<TD>38.5</TD>
<TD>3-3-2-1</TD>
<TD>1</TD>
<TD>1.9</TD>
</TR>
<TR class=tr01>
<TD>2</TD>
<TD>1</TD>
<TD>1</TD>
<TD><A href="/uma_info/2001000.do">アオカゼ</A></TD>
<TD>牡4</TD>
<TD>55.0</TD>
<TD>小林</TD>
<TD>460</TD>
<TD><A href="/kis_info/010002.do">▲[浦]佐藤一郎</A></TD>
<TD>1:42.2</TD>
<TD>1/2</TD>
<TD>38.5</TD>
<TD>3-3-2-1</TD>
<TD>2</TD>
<TD>3.8</TD>
</TR>
<TR class=tr01>
<TD>3</TD>
<TD>5</TD>
<TD>5</TD>
<TD><A href="/uma_info/2001004.do">シロタエ</A></TD>
<TD>牡4</TD>
<TD>55.0</TD>
<TD>小林</TD>
<TD>468</TD>
<TD><A href="/kis_info/030002.do">[大]伊藤五郎</A></TD>
<TD>1:43.3</TD>
<TD>1/2</TD>
<TD>38.5</TD>
<TD>3-3-2-1</TD>
<TD>3</TD>
<TD>5.7</TD>
</TR>
<TR class=tr01>
<TD>4</TD>
<TD>2</TD>
<TD>2</TD>
<TD><A href="/uma_info/2001001.do">アカツキ</A></TD>
<TD>牡5</TD>
<TD>55.0</TD>
<TD>小林</TD>
<TD>462</TD>
<TD><A href="/kis_info/020001.do">[船]鈴木次郎</A></TD>
<TD>1:44.4</TD>
<TD>1/2</TD>
<TD>38.5</TD>
<TD>3-3-2-1</TD>
<TD>4</TD>
<TD>7.6</TD>
</TR>
<TR class=tr01>
<TD>5</TD>
<TD>7</TD>
<TD>7</TD>
<TD><A href="/uma_info/2001006.do">ハヤテ</A></TD>
<TD>牝4</TD>
<TD>55.0</TD>
<TD>小林</TD>
<TD>472</TD>
<TD><A href="/kis_info/040002.do">▲[川]中村七郎</A></TD>
<TD>1:45.5</TD>
<TD>1/2</TD>
<TD>38.5</TD>
<TD>3-3-2-1</TD>
<TD>5</TD>
<TD>9.5</TD>
</TR>
<TR class=tr01>
<TD>6</TD>
<TD>6</TD>
<TD>6</TD>
<TD><A href="/uma_info/2001005.do">クロフネ</A></TD>
<TD>牡5</TD>
<TD>55.0</TD>
<TD>小林</TD>
<TD>470</TD>
<TD><A href="/kis_info/040001.do">[川]渡辺六郎</A></TD>
<TD>1:46.6</TD>
<TD>1/2</TD>
<TD>38.5</TD>
<TD>3-3-2-1</TD>
<TD>6</TD>
<TD>11.4</TD>
</TR>
<TR class=tr01>
<TD>7</TD>
<TD>7</TD>
<TD>8</TD>
<TD><A href="/uma_info/2001007.do">ソヨカゼ</A></TD>
<TD>牡6</TD>
<TD>55.0</TD>
<TD>小林</TD>
<TD>474</TD>
<TD><A href="/kis_info/010001.do">[浦]山田太郎</A></TD>
<TD>1:47.7</TD>
<TD>1/2</TD>
<TD>38.5</TD>
<TD>3-3-2-1</TD>
<TD>7</TD>
<TD>13.3</TD>
</TR>
<TR class=tr01>
<TD>取消</TD>
<TD>4</TD>
<TD>4</TD>
<TD><A href="/uma_info/2001003.do">ミドリヤマ</A></TD>
<TD>牡6</TD>
<TD>55.0</TD>
<TD>小林</TD>
<TD>466</TD>
<TD><A href="/kis_info/030001.do">▲[大]田中四郎</A></TD>
<TD></TD>
<TD></TD>
<TD></TD>
<TD></TD>
<TD></TD>
<TD></TD>
</TR>
</TABLE>
<TABLE class=tb02 summary=払戻金>
<TR>
<TH scope=col colSpan=3>単勝</TH><TH scope=col colSpan=3>複勝</TH><TH scope=col colSpan=3>枠複</TH><TH scope=col colSpan=3>馬複</TH><TH scope=col colSpan=3>枠単</TH><TH scope=col colSpan=3>馬単</TH></TR>
<TR jQuery1710="3">
<TD>3</TD>
<TD>260円</TD>
<TD>1番人気</TD>
<TD>3</TD>
<TD>165円</TD>
<TD>1番人気</TD>
<TD>1-3</TD>
<TD>510円</TD>
<TD>2番人気</TD>
<TD>1-3</TD>
<TD>610円</TD>
<TD>2番人気</TD>
<TD>3-1</TD>
<TD>810円</TD>
<TD>3番人気</TD>
<TD>3-1</TD>
<TD>1,010円</TD>
<TD>3番人気</TD>
</TR>
<TR jQuery1710="4">
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>1</TD>
<TD>185円</TD>
<TD>2番人気</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
</TR>
<TR jQuery1710="5">
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>5</TD>
<TD>215円</TD>
<TD>4番人気</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
</TR>
</TABLE>
<TABLE class=tb02 summary=払戻金2>
<TR>
<TH scope=col colSpan=3>ワイド</TH><TH scope=col colSpan=3>三連複</TH><TH scope=col colSpan=3>三連単</TH><TH scope=col width=200 colSpan=3>備考</TH></TR>
<TR jQuery1710="6">
<TD>1-3</TD>
<TD>310円</TD>
<TD>1番人気</TD>
<TD>1-3-5</TD>
<TD>1,830円</TD>
<TD>5番人気</TD>
<TD>3-1-5</TD>
<TD>5,990円</TD>
<TD>12番人気</TD>
</TR>
<TR jQuery1710="7">
<TD>3-5</TD>
<TD>410円</TD>
<TD>3番人気</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
</TR>
<TR jQuery1710="8">
<TD>1-5</TD>
<TD>710円</TD>
<TD>7番人気</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
<TD>-</TD>
</TR>
</TABLE>
</BODY>
</HTML>
