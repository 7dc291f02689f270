#Form
action,string,Address the form is sent to
method,string#get#post,How the form is sent
name,string,Name of the form
