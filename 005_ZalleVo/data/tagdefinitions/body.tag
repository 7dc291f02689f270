#Body
bgcolor,string,Background colour
text,string,Text colour
link,string,Link colour
background,string,Background image
