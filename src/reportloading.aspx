<%@ Page %>
<!DOCTYPE html>
<html>
<head><title>Report</title></head>
<body><p>Your report is being prepared. Please wait...</p></body>
</html>
