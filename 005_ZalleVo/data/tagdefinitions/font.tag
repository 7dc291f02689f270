#Font
face,string,Font family
size,number,Font size from 1 to 7
color,string,Text colour
