Name   Min   Max   Value   Byte   15.12.2026 12:00:00
Pressure max;0;500;300;2
Flow rate;0;255;120;1
Delay;0;1000;250;2
Alarm level;0;100;80;1
Mode;0;3;1;1
Timeout;10;600;60;2
#506=1
#507=123
#508=1
#509=44
#510=42
5D