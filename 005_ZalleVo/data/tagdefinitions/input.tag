#Input
type,string#text#password#checkbox#radio#submit#button#image#file#hidden,Kind of control
name,string,Name sent with the form
value,string,Initial value
size,number,Width in characters
checked,boolean,Whether a box starts checked
